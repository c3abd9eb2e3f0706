''' <summary>
''' Shows the shared Version in this form's title and description on load, and opens Feedback from
''' its button.
''' </summary>
Public Class Info
    Private Sub Info_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Hangman " & Version & " - Info"
        Beschreibung.Text = "Hangman " & Version
    End Sub

    Private Sub BFeedback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BFeedback.Click
        Feedback.Show()
    End Sub
End Class
