<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

'Startet die Formulare des Programms in einem frischen Arbeitsordner und beantwortet seine Meldungen.
Module Harness
    ReadOnly Property Forms As Global.Hangman.My.MyProject.MyForms
        Get
            Return Global.Hangman.My.MyProject.Forms
        End Get
    End Property

    'Legt einen Arbeitsordner mit Bildern, Wortliste (Nothing: keine) und NoUpdate an und führt body
    'auf einem neuen STA-Thread aus, so dass My.Forms frische Formulare liefert.
    Sub RunUi(ByVal body As Action, Optional ByVal words As String = "ab")
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "hangman-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(IO.Path.Combine(dir, "data", "man"))
        For Each png As String In IO.Directory.GetFiles(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "man"))
            IO.File.Copy(png, IO.Path.Combine(dir, "data", "man", IO.Path.GetFileName(png)))
        Next
        If words IsNot Nothing Then IO.File.WriteAllText(IO.Path.Combine(dir, "data", "db.hdb"), words)
        IO.File.WriteAllText(IO.Path.Combine(dir, "NoUpdate"), "")
        Environment.CurrentDirectory = dir
        Dim failure As Exception = Nothing
        Dim ui As New Threading.Thread(Sub()
                                           Try
                                               body()
                                           Catch ex As Exception
                                               failure = ex
                                           End Try
                                           For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                               f.Dispose()
                                           Next
                                       End Sub)
        ui.SetApartmentState(Threading.ApartmentState.STA)
        ui.Start()
        ui.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.ToString(), failure)
    End Sub

    'Führt action aus, schließt jede Meldung (MsgBox), die dabei erscheint, mit answer und gibt ihre Texte zurück.
    Function Dialogs(ByVal action As Action, Optional ByVal answer As DialogResult = DialogResult.OK) As List(Of String)
        Dim texts As New List(Of String)
        Dim answered As New HashSet(Of Form)
        Dim closer As New Timer With {.Interval = 50}
        AddHandler closer.Tick, Sub()
                                    For Each box As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If box.GetType().Name = "MessageBoxForm" AndAlso box.Visible AndAlso answered.Add(box) Then
                                            texts.Add(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
                                            box.BeginInvoke(Sub() box.DialogResult = answer)
                                        End If
                                    Next
                                End Sub
        closer.Start()
        action()
        closer.Dispose()
        Return texts
    End Function

    'Lässt die Nachrichtenschleife ms Millisekunden laufen (Timer, Zeichnen).
    Sub Pump(ByVal ms As Integer)
        Dim until As Date = Now.AddMilliseconds(ms)
        Do While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    'Startet aus Main heraus ein Spiel im gewählten Modus.
    Function StartGame(ByVal mode As RadioButton, Optional ByVal word As String = Nothing) As Global.Hangman.InGame
        mode.Checked = True
        Forms.Main.EWort.Text = word
        Forms.Main.Button1.PerformClick()
        Return Forms.InGame
    End Function

    Sub Guess(ByVal game As Global.Hangman.InGame, ByVal letter As String)
        game.Eingabe.Text = letter
        game.BOK.PerformClick()
    End Sub
End Module
