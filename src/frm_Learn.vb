' Dialog that runs the Homegear server's pairing mode. Showing the form starts pairing, the button
' toggles between stopping and restarting it, and a timer shows the time left while pairing runs.
' The flag bPairingActive is shared by all paths: it decides whether the button stops or starts,
' and whether closing the form must end pairing on the server.
Imports HomegearLib

Public Class frm_Learn

  Private mHG As Homegear

  Private bPairingActive As Boolean

#Region "Constructor & Initialization"

  Public Sub New(ByRef HomeGear As Homegear)

    InitializeComponent()

    mHG = HomeGear

    InitForm()

  End Sub

  Private Sub InitForm()

    bPairingActive = False

  End Sub

  Private Sub frm_Learn_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
    LearningStart()
  End Sub

#End Region

#Region "Private Methods"

  Private Sub LearningStart()

    timerRemaining.Enabled = True
    mHG.EnablePairingMode(True, 60)
    bPairingActive = True
    cmdOK.Text = "Anhalten"
    lblLearnStatus.Text = "Anlernmodus, verbleibende Zeit:"

  End Sub

  Private Sub LearningStop(JustUpdateUI As Boolean)

    timerRemaining.Enabled = False
    ' When the countdown has already reached zero, the server's pairing window has ended on its
    ' own, so only the form is reset and no stop request is sent.
    If Not JustUpdateUI Then mHG.EnablePairingMode(False)
    bPairingActive = False
    cmdOK.Text = "Anlernen"
    lblLearnStatus.Text = "Warte auf Anlernvorgang"
    lblRemaining.Text = ""

  End Sub

#End Region

#Region "Event Handlers"

  Private Sub timerRemaining_Tick(sender As Object, e As EventArgs) Handles timerRemaining.Tick
    Dim RemainingTime As Integer

    ' The time is read from the server on each tick instead of being counted locally, so the
    ' display follows the server's own countdown.
    RemainingTime = mHG.TimeLeftInPairingMode()
    lblRemaining.Text = Format(RemainingTime, "0") & " Sekunden"
    If RemainingTime <= 0 Then LearningStop(True)

  End Sub

  Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click

    '{frmLearn|Aktion von Anlernen-Zeitfenster|Start/Stop anlernen}

    If bPairingActive Then
      'Anhalten
      LearningStop(False)
    Else
      'Anlernmodus starten 
      LearningStart()

    End If

  End Sub

  Private Sub frm_Learn_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    ' Closing the dialog ends a running pairing mode on the server.
    If bPairingActive Then LearningStop(False)
  End Sub

#End Region

End Class
