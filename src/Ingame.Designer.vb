<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InGame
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InGame))
        Me.HMan = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Ausgabe = New System.Windows.Forms.Label
        Me.Eingabe = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.BOK = New System.Windows.Forms.Button
        Me.LZeigen = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.ZeitAnz = New System.Windows.Forms.Label
        Me.Zeit = New System.Windows.Forms.Timer(Me.components)
        Me.Multiplayer = New System.Windows.Forms.Timer(Me.components)
        Me.TippedList = New System.Windows.Forms.ListBox
        CType(Me.HMan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'HMan
        '
        Me.HMan.Location = New System.Drawing.Point(11, 19)
        Me.HMan.Name = "HMan"
        Me.HMan.Size = New System.Drawing.Size(105, 105)
        Me.HMan.TabIndex = 0
        Me.HMan.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Ausgabe)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(482, 65)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'Ausgabe
        '
        Me.Ausgabe.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ausgabe.Location = New System.Drawing.Point(6, 16)
        Me.Ausgabe.Name = "Ausgabe"
        Me.Ausgabe.Size = New System.Drawing.Size(470, 41)
        Me.Ausgabe.TabIndex = 2
        Me.Ausgabe.Text = "_ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _ _"
        Me.Ausgabe.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Eingabe
        '
        Me.Eingabe.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Eingabe.Location = New System.Drawing.Point(246, 113)
        Me.Eingabe.MaxLength = 1
        Me.Eingabe.Name = "Eingabe"
        Me.Eingabe.Size = New System.Drawing.Size(46, 29)
        Me.Eingabe.TabIndex = 2
        Me.Eingabe.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(176, 122)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 17)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Eingabe:"
        '
        'BOK
        '
        Me.BOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BOK.Location = New System.Drawing.Point(298, 113)
        Me.BOK.Name = "BOK"
        Me.BOK.Size = New System.Drawing.Size(79, 49)
        Me.BOK.TabIndex = 4
        Me.BOK.Text = "OK"
        Me.BOK.UseVisualStyleBackColor = True
        '
        'LZeigen
        '
        Me.LZeigen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LZeigen.Location = New System.Drawing.Point(379, 113)
        Me.LZeigen.Name = "LZeigen"
        Me.LZeigen.Size = New System.Drawing.Size(79, 49)
        Me.LZeigen.TabIndex = 5
        Me.LZeigen.Text = "Aufgeben"
        Me.LZeigen.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.HMan)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 89)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(126, 135)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(298, 168)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(160, 30)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "Neues Spiel"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ZeitAnz)
        Me.GroupBox3.Location = New System.Drawing.Point(179, 149)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(113, 49)
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Vergangene Zeit"
        '
        'ZeitAnz
        '
        Me.ZeitAnz.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ZeitAnz.Location = New System.Drawing.Point(6, 20)
        Me.ZeitAnz.Name = "ZeitAnz"
        Me.ZeitAnz.Size = New System.Drawing.Size(101, 23)
        Me.ZeitAnz.TabIndex = 0
        Me.ZeitAnz.Text = "00:00"
        Me.ZeitAnz.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Zeit
        '
        Me.Zeit.Interval = 1000
        '
        'Multiplayer
        '
        Me.Multiplayer.Interval = 1000
        '
        'TippedList
        '
        Me.TippedList.FormattingEnabled = True
        Me.TippedList.Location = New System.Drawing.Point(500, 12)
        Me.TippedList.Name = "TippedList"
        Me.TippedList.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.TippedList.Size = New System.Drawing.Size(39, 212)
        Me.TippedList.TabIndex = 0
        Me.TippedList.TabStop = False
        '
        'InGame
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(551, 236)
        Me.Controls.Add(Me.TippedList)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.LZeigen)
        Me.Controls.Add(Me.BOK)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Eingabe)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "InGame"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Hangman - Spiel läuft"
        CType(Me.HMan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents HMan As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Ausgabe As System.Windows.Forms.Label
    Friend WithEvents Eingabe As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BOK As System.Windows.Forms.Button
    Friend WithEvents LZeigen As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ZeitAnz As System.Windows.Forms.Label
    Friend WithEvents Zeit As System.Windows.Forms.Timer
    Friend WithEvents Multiplayer As System.Windows.Forms.Timer
    Friend WithEvents TippedList As System.Windows.Forms.ListBox
End Class
