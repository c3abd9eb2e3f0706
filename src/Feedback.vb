''' <summary>
''' When the form loads, its title bar shows the Version value, e.g. "Hangman &lt;Version&gt; -
''' Feedback".
''' </summary>
Public Class Feedback
    Private Sub Feedback_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Hangman " & Version & " - Feedback"
    End Sub
End Class
