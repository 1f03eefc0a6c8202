' Collects a name, a type and an initial value for a new system variable. The constructor checks
' each type radio button in turn, so the CheckedChanged handler sets whether each value field is
' enabled. When the form closes with any result other than Cancel, the closing handler trims and
' validates the name and the chosen value. Bad input keeps the dialog open; good input is stored
' for the read-only properties.
Imports HomegearLib.RPC

Public Class frm_SysVarAdd
    'Private objects
    Private mSysVarType As RPCVariableType = RPCVariableType.rpcVoid
    ''' <summary>
    ''' Type stays rpcVoid and this stays Nothing until the closing handler accepts the input.
    ''' </summary>
    Private mSysVarInitVal As Object = Nothing

    'Public properties
    Public ReadOnly Property SysVarName As String
        Get
            Return tbVariableName.Text
        End Get
    End Property
    Public ReadOnly Property SysVarType As RPCVariableType
        Get
            Return mSysVarType
        End Get
    End Property
    Public ReadOnly Property SysVarInitValue As Object
        Get
            Return mSysVarInitVal
        End Get
    End Property


    'Private methods
    Private Sub RadioSysVar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioSysVarString.CheckedChanged, RadioSysVarInteger.CheckedChanged, RadioSysVarBoolean.CheckedChanged, RadioSysVarFloat.CheckedChanged
        ' Each radio toggles only its own value field; unchecking a radio also raises
        ' CheckedChanged, which disables its field.
        If sender Is RadioSysVarString Then
            tbValString.Enabled = RadioSysVarString.Checked
        ElseIf sender Is RadioSysVarBoolean Then
            combBoolean.Enabled = RadioSysVarBoolean.Checked
        ElseIf sender Is RadioSysVarInteger Then
            tbValInteger.Enabled = RadioSysVarInteger.Checked
        ElseIf sender Is RadioSysVarFloat Then
            tbValFloat.Enabled = RadioSysVarFloat.Checked
        End If
    End Sub

    Private Sub InitForm()
        ' Checking every radio runs the handler for each of them, so every field's enabled state
        ' is set; String is checked last.
        RadioSysVarBoolean.Checked = True
        RadioSysVarInteger.Checked = True
        RadioSysVarFloat.Checked = True
        RadioSysVarString.Checked = True
        ' Index 0 maps to True in the closing handler.
        combBoolean.SelectedIndex = 0
        tbVariableName.Focus()
    End Sub


    'Constructor
    Public Sub New()
        InitializeComponent()
        InitForm()
    End Sub

    Private Sub frm_SysVarAdd_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancel closes without validation, so the type stays rpcVoid and the value stays Nothing.
        If Me.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
            Return
        End If

        ' Closing is blocked by default, and each valid branch below clears Cancel, so any failed
        ' check keeps the dialog open.
        e.Cancel = True

        ' The trimmed text is written back, so SysVarName returns it; a name of only spaces
        ' becomes empty and is rejected.
        tbVariableName.Text = tbVariableName.Text.Trim
        If tbVariableName.Text.Length = 0 Then
            MsgBox("Ungültiger Variablenname / Variable name is invalid", MsgBoxStyle.Critical, "Fehler / Error")
            Return
        End If

        If RadioSysVarString.Checked Then
            mSysVarType = RPCVariableType.rpcString
            mSysVarInitVal = Me.tbValString.Text
            e.Cancel = False
        ElseIf RadioSysVarBoolean.Checked Then
            mSysVarType = RPCVariableType.rpcBoolean
            mSysVarInitVal = combBoolean.SelectedIndex = 0
            e.Cancel = False
        ElseIf RadioSysVarInteger.Checked Then
            Dim nValue As Integer
            ' TryParse rejects decimals and values outside Int32, e.g. "3.5" or "3000000000".
            If Not Integer.TryParse(tbValInteger.Text, nValue) Then
                MsgBox("Ungültige Ganzzahl / Invalid Integer Value", MsgBoxStyle.Critical, "Fehler / Error")
                Return
            End If
            mSysVarType = RPCVariableType.rpcInteger
            mSysVarInitVal = nValue
            e.Cancel = False
        ElseIf RadioSysVarFloat.Checked Then
            ' IsNumeric screens the text so that the CDbl conversion below does not throw.
            If Not IsNumeric(tbValFloat.Text) Then
                MsgBox("Ungültige Dezimalzahl / Invalid decimal number Value", MsgBoxStyle.Critical, "Fehler / Error")
                Return
            End If
            mSysVarType = RPCVariableType.rpcFloat
            mSysVarInitVal = CDbl(tbValFloat.Text)
            e.Cancel = False
        End If
    End Sub
End Class
