''' <summary>
''' Dialog that asks for a device serial number to pair by address, prefilled from the
''' LastLearnBySerialNumber setting. Closing with OK is cancelled with an error unless the trimmed
''' entry is longer than three characters. DeviceAddress gives the trimmed text only after an OK
''' result, otherwise an empty string.
''' </summary>
Public Class frm_LearnByAddress

  Public ReadOnly Property DeviceAddress() As String
    Get
      If DialogResult <> Windows.Forms.DialogResult.OK Then Return ""
      Return tbAddress.Text.Trim
    End Get
  End Property

  Private Sub frm_LearnByAddress_FormClosing(sender As Object, e As Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    If DialogResult <> Windows.Forms.DialogResult.OK Then Exit Sub
    tbAddress.Text = tbAddress.Text.Trim
    If tbAddress.Text.Length <= 3 Then
      MsgBox("Bitte geben die Seriennummer des anzulernenden Gerätes ein.", vbCritical, "Fehler")
      e.Cancel = True
      Exit Sub
    End If
  End Sub

  Private Sub InitForm()

    tbAddress.Text = My.Settings.LastLearnBySerialNumber

  End Sub

  Public Sub New()

    ' Dieser Aufruf ist für den Designer erforderlich.
    InitializeComponent()

    ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    InitForm()

  End Sub

  Private Sub frm_LearnByAddress_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
    tbAddress.SelectAll()
    tbAddress.Focus()
  End Sub

End Class
