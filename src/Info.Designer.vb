<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Info
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Beschreibung = New System.Windows.Forms.Label
        Me.BFeedback = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Beschreibung
        '
        Me.Beschreibung.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Beschreibung.Location = New System.Drawing.Point(12, 9)
        Me.Beschreibung.Name = "Beschreibung"
        Me.Beschreibung.Size = New System.Drawing.Size(200, 41)
        Me.Beschreibung.TabIndex = 0
        Me.Beschreibung.Text = "Hangman"
        Me.Beschreibung.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BFeedback
        '
        Me.BFeedback.Location = New System.Drawing.Point(62, 58)
        Me.BFeedback.Name = "BFeedback"
        Me.BFeedback.Size = New System.Drawing.Size(100, 23)
        Me.BFeedback.TabIndex = 1
        Me.BFeedback.Text = "Feedback"
        Me.BFeedback.UseVisualStyleBackColor = True
        '
        'Info
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(224, 93)
        Me.Controls.Add(Me.BFeedback)
        Me.Controls.Add(Me.Beschreibung)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Info"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Hangman - Info"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Beschreibung As System.Windows.Forms.Label
    Friend WithEvents BFeedback As System.Windows.Forms.Button
End Class
