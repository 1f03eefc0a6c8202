' Loads the connection settings from My.Settings into the form's text boxes when the form is
' constructed, filling in a local IPv4 address when no callback hostname is stored. Each field's
' Validating handler records a message in errProvider, or clears it. When the form closes with OK,
' FormClosing runs validation on every child and keeps the form open until all five fields have
' empty errors.
Imports System.Net
Imports System.Net.Sockets

Public Class frm_Connect

    Private Sub InitForm()


        Me.tbHomgearIP.Text = My.Settings.HomegearIP
        Me.tbHomgearPort.Text = My.Settings.HomgearPort.ToString
        If My.Settings.CallbackHostname = "" Then
            Me.tbCallbackHostname.Text = GetIPv4Address()
        Else
            Me.tbCallbackHostname.Text = My.Settings.CallbackHostname
        End If
        Me.tbCallbackIP.Text = My.Settings.CallbackIP
        Me.tbCallbackPort.Text = My.Settings.CallbackPort.ToString

        Me.cmdConnect.Focus()

    End Sub

    Private Function GetIPv4Address() As String
        GetIPv4Address = String.Empty
        Dim strHostName As String = System.Net.Dns.GetHostName()
        Dim iphe As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(strHostName)

        For Each ipheal As System.Net.IPAddress In iphe.AddressList
            If ipheal.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then
                GetIPv4Address = ipheal.ToString()
            End If
        Next

    End Function


    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        InitForm()

    End Sub

    Private Sub frm_Connect_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Only an OK close is checked; any other DialogResult closes the form without validation.
        If Not (Me.DialogResult = System.Windows.Forms.DialogResult.OK) Then Exit Sub


        ' The close is blocked first, so each early Exit Sub below keeps the form open. Only
        ' passing all five checks allows it.
        e.Cancel = True

        ' ValidateChildren runs the Validating handlers, so errProvider holds current messages
        ' even for fields that were never focused.
        Me.ValidateChildren()

        If isInvalidField(tbHomgearIP) Then Exit Sub
        If isInvalidField(tbHomgearPort) Then Exit Sub
        If isInvalidField(tbCallbackHostname) Then Exit Sub
        If isInvalidField(tbCallbackIP) Then Exit Sub
        If isInvalidField(tbCallbackPort) Then Exit Sub

        e.Cancel = False

    End Sub

    Private Sub tbIP_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles tbHomgearIP.Validating, tbCallbackIP.Validating, tbCallbackHostname.Validating

        ' A text of zero or one character is flagged as missing.
        If CType(sender, TextBox).Text.Length <= 1 Then
            errProvider.SetError(CType(sender, Control), "Bitte geben Sie Hostname oder IP-Adresse ein")
        Else
            errProvider.SetError(CType(sender, Control), "")
        End If

    End Sub

    Private Sub tbCallbackPort_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles tbCallbackPort.Validating, tbHomgearPort.Validating

        If Not IsNumeric(CType(sender, TextBox).Text) Then
            errProvider.SetError(CType(sender, Control), "Bitte geben Sie eine Portnummer ein")
        Else
            Dim nPort As Double = CDbl(CType(sender, TextBox).Text)
            ' The comparison is done as a Double, so 0 and 65536 are rejected and 1 through 65535
            ' pass.
            If (nPort <= 0) Or (nPort > 65535) Then
                errProvider.SetError(CType(sender, Control), "Bitte geben Sie eine Portnummer zwischen 1 und 65535 ein")
            Else
                errProvider.SetError(CType(sender, Control), "")
            End If
        End If

    End Sub

    Private Function isInvalidField(ByVal ctl As Control) As Boolean
        ' An empty error string means the field passed. Otherwise the message is shown and focus
        ' moves to that field, so FormClosing stops at the first failing field.
        If errProvider.GetError(ctl).Length = 0 Then
            isInvalidField = False
        Else
            MsgBox(errProvider.GetError(ctl), MsgBoxStyle.Critical, "Eingabefehler")
            ctl.Focus()
            isInvalidField = True
        End If
    End Function

End Class
