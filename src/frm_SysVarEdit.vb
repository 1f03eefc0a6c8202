' Shows a named system variable's current value in a dialog and lets the user enter a new one,
' with the editor chosen by the variable's RPC type. The constructor stores the name, type and
' value, then InitForm fills the controls for that type. On closing with any result except Cancel,
' the input is parsed by the same type into NewValue, and the dialog stays open if parsing fails.
Imports HomegearLib

Public Class frm_SysVarEdit

  Private mName As String
  Private mSysVarType As RPC.RPCVariableType = RPC.RPCVariableType.rpcVoid
  Private mCurrentValue As Object = Nothing
  ''' <summary>
  ''' Stays Nothing when the dialog is cancelled.
  ''' </summary>
  Private mNewValue As Object = Nothing

  Public ReadOnly Property SysVarType As RPC.RPCVariableType
    Get
      Return mSysVarType
    End Get
  End Property

  Public ReadOnly Property NewValue As Object
    Get
      Return mNewValue
    End Get
  End Property

  Private Sub InitForm()
    lblSysvarName.Text = mName
    ' Both editors start hidden so only the one matching the type is shown; an unknown type shows
    ' neither.
    tbNewValue.Visible = False
    combBoolean.Visible = False
    Select Case mSysVarType
      Case RPC.RPCVariableType.rpcString
        lblSysVarType.Text = "String"
        tbNewValue.Visible = True
        lblCurrentValue.Text = CStr(mCurrentValue)
        tbNewValue.Text = CStr(mCurrentValue)
        tbNewValue.Focus()

      Case RPC.RPCVariableType.rpcBoolean
        lblSysVarType.Text = "Boolean"
        combBoolean.Visible = True
        If CBool(mCurrentValue) = True Then
          lblCurrentValue.Text = "true"
          ' Index 0 means true and index 1 false; FormClosing reads the same mapping back.
          combBoolean.SelectedIndex = 0
        Else
          lblCurrentValue.Text = "false"
          combBoolean.SelectedIndex = 1
        End If
        combBoolean.Focus()

      Case RPC.RPCVariableType.rpcInteger
        lblSysVarType.Text = "Integer"
        tbNewValue.Visible = True
        ' The label groups thousands, so 1234567 shows as 1,234,567, while the text box gets plain
        ' digits that TryParse accepts on close.
        lblCurrentValue.Text = Format(CInt(mCurrentValue), "#,##0")
        tbNewValue.Text = CInt(mCurrentValue).ToString
        tbNewValue.Focus()

      Case RPC.RPCVariableType.rpcFloat
        lblSysVarType.Text = "Float"
        tbNewValue.Visible = True
        lblCurrentValue.Text = CDbl(mCurrentValue).ToString
        tbNewValue.Text = CDbl(mCurrentValue).ToString
        tbNewValue.Focus()

      Case Else
        lblSysVarType.Text = "unbekannt / unknown"
    End Select


  End Sub

  Public Sub New(SysVarName As String, SysVarType As HomegearLib.RPC.RPCVariableType, CurrentValue As Object)
    InitializeComponent()

    mName = SysVarName
    mSysVarType = SysVarType
    mCurrentValue = CurrentValue

    ' Must follow InitializeComponent, which creates the controls InitForm sets.
    InitForm()

  End Sub

  Private Sub frm_SysVarEdit_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    ' Cancel skips validation so the user can always back out.
    If Me.DialogResult = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

    ' Closing stays blocked unless a branch below stores a valid value, so a type with no branch
    ' can close only through Cancel.
    e.Cancel = True
    Select Case mSysVarType
      Case RPC.RPCVariableType.rpcString
        mNewValue = tbNewValue.Text
        e.Cancel = False

      Case RPC.RPCVariableType.rpcBoolean
        mNewValue = (combBoolean.SelectedIndex = 0)
        e.Cancel = False

      Case RPC.RPCVariableType.rpcInteger
        Dim nValue As Integer
        If Integer.TryParse(tbNewValue.Text, nValue) = False Then
          MsgBox("Ungültige Ganzzahl / Invalid Integer Value", MsgBoxStyle.Critical, "Fehler / Error")
          Exit Sub
        End If
        mNewValue = nValue
        e.Cancel = False

      Case RPC.RPCVariableType.rpcFloat
        ' Checking first keeps the CDbl conversion below from throwing on bad text.
        If IsNumeric(tbNewValue.Text) = False Then
          MsgBox("Ungültige Dezimalzahl / Invalid decimal Value", MsgBoxStyle.Critical, "Fehler / Error")
          Exit Sub
        End If
        mNewValue = CDbl(tbNewValue.Text)
        e.Cancel = False

    End Select
  End Sub
End Class
