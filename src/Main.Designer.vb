<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.zweispieleronline_raten = New System.Windows.Forms.RadioButton
        Me.zweispieleronline = New System.Windows.Forms.RadioButton
        Me.zweispieler = New System.Windows.Forms.RadioButton
        Me.einSpieler = New System.Windows.Forms.RadioButton
        Me.EWort = New System.Windows.Forms.TextBox
        Me.Anweisung = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Wortshow = New System.Windows.Forms.CheckBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.UpdateRun = New System.ComponentModel.BackgroundWorker
        Me.Button3 = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.zweispieleronline_raten)
        Me.GroupBox1.Controls.Add(Me.zweispieleronline)
        Me.GroupBox1.Controls.Add(Me.zweispieler)
        Me.GroupBox1.Controls.Add(Me.einSpieler)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 116)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(171, 114)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Einstellungen"
        '
        'zweispieleronline_raten
        '
        Me.zweispieleronline_raten.AutoSize = True
        Me.zweispieleronline_raten.Location = New System.Drawing.Point(6, 88)
        Me.zweispieleronline_raten.Name = "zweispieleronline_raten"
        Me.zweispieleronline_raten.Size = New System.Drawing.Size(135, 17)
        Me.zweispieleronline_raten.TabIndex = 6
        Me.zweispieleronline_raten.Text = "2 Spieler online - Raten"
        Me.zweispieleronline_raten.UseVisualStyleBackColor = True
        '
        'zweispieleronline
        '
        Me.zweispieleronline.AutoSize = True
        Me.zweispieleronline.Location = New System.Drawing.Point(6, 65)
        Me.zweispieleronline.Name = "zweispieleronline"
        Me.zweispieleronline.Size = New System.Drawing.Size(152, 17)
        Me.zweispieleronline.TabIndex = 5
        Me.zweispieleronline.Text = "2 Spieler online - Vorgeben"
        Me.zweispieleronline.UseVisualStyleBackColor = True
        '
        'zweispieler
        '
        Me.zweispieler.AutoSize = True
        Me.zweispieler.Location = New System.Drawing.Point(6, 42)
        Me.zweispieler.Name = "zweispieler"
        Me.zweispieler.Size = New System.Drawing.Size(91, 17)
        Me.zweispieler.TabIndex = 4
        Me.zweispieler.Text = "2 Spieler lokal"
        Me.zweispieler.UseVisualStyleBackColor = True
        '
        'einSpieler
        '
        Me.einSpieler.AutoSize = True
        Me.einSpieler.Checked = True
        Me.einSpieler.Location = New System.Drawing.Point(6, 19)
        Me.einSpieler.Name = "einSpieler"
        Me.einSpieler.Size = New System.Drawing.Size(66, 17)
        Me.einSpieler.TabIndex = 3
        Me.einSpieler.TabStop = True
        Me.einSpieler.Text = "1 Spieler"
        Me.einSpieler.UseVisualStyleBackColor = True
        '
        'EWort
        '
        Me.EWort.Location = New System.Drawing.Point(15, 38)
        Me.EWort.MaxLength = 20
        Me.EWort.Name = "EWort"
        Me.EWort.Size = New System.Drawing.Size(171, 20)
        Me.EWort.TabIndex = 0
        Me.EWort.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.EWort.UseSystemPasswordChar = True
        '
        'Anweisung
        '
        Me.Anweisung.Location = New System.Drawing.Point(15, 9)
        Me.Anweisung.Name = "Anweisung"
        Me.Anweisung.Size = New System.Drawing.Size(171, 26)
        Me.Anweisung.TabIndex = 2
        Me.Anweisung.Text = "Wort mit max. 20 Zeichen das erraten werden soll:"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(15, 87)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(95, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Wortshow
        '
        Me.Wortshow.AutoSize = True
        Me.Wortshow.Location = New System.Drawing.Point(15, 64)
        Me.Wortshow.Name = "Wortshow"
        Me.Wortshow.Size = New System.Drawing.Size(95, 17)
        Me.Wortshow.TabIndex = 1
        Me.Wortshow.Text = "Wort anzeigen"
        Me.Wortshow.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(116, 87)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(70, 23)
        Me.Button2.TabIndex = 6
        Me.Button2.TabStop = False
        Me.Button2.Text = "Info"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(15, 236)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(171, 38)
        Me.Button3.TabIndex = 5
        Me.Button3.Text = "Wörter für 1 Spieler-Modus aktualisieren"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(202, 288)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Wortshow)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Anweisung)
        Me.Controls.Add(Me.EWort)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Hangman"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents zweispieler As System.Windows.Forms.RadioButton
    Friend WithEvents einSpieler As System.Windows.Forms.RadioButton
    Friend WithEvents EWort As System.Windows.Forms.TextBox
    Friend WithEvents Anweisung As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Wortshow As System.Windows.Forms.CheckBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents UpdateRun As System.ComponentModel.BackgroundWorker
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents zweispieleronline As System.Windows.Forms.RadioButton
    Friend WithEvents zweispieleronline_raten As System.Windows.Forms.RadioButton

End Class
