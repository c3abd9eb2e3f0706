<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

'Startet die Formulare des Programms in einem frischen Arbeitsordner und beantwortet seine Meldungen.
Module Harness
    ReadOnly Property Forms As Global.Hangman.My.MyProject.MyForms
        Get
            Return Global.Hangman.My.MyProject.Forms
        End Get
    End Property

    'Alle Tests laufen nacheinander auf einem STA-Thread: Mono bindet Windows Forms an den ersten.
    ReadOnly Work As New Concurrent.BlockingCollection(Of Action)
    ReadOnly UiThread As Threading.Thread = StartUiThread()

    Private Function StartUiThread() As Threading.Thread
        Dim ui As New Threading.Thread(Sub()
                                           For Each job As Action In Work.GetConsumingEnumerable()
                                               job()
                                           Next
                                       End Sub) With {.IsBackground = True}
        ui.SetApartmentState(Threading.ApartmentState.STA)
        ui.Start()
        Return ui
    End Function

    'Legt einen Arbeitsordner mit Bildern, Wortliste (Nothing: keine) und, wenn noUpdate, der Datei
    'NoUpdate an, führt body auf dem UI-Thread aus und verwirft danach die Formulare von My.Forms.
    Sub RunUi(ByVal body As Action, Optional ByVal words As String = "ab", Optional ByVal noUpdate As Boolean = True)
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "hangman-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(IO.Path.Combine(dir, "data", "man"))
        For Each png As String In IO.Directory.GetFiles(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "man"))
            IO.File.Copy(png, IO.Path.Combine(dir, "data", "man", IO.Path.GetFileName(png)))
        Next
        If words IsNot Nothing Then IO.File.WriteAllText(IO.Path.Combine(dir, "data", "db.hdb"), words)
        If noUpdate Then IO.File.WriteAllText(IO.Path.Combine(dir, "NoUpdate"), "")
        Environment.CurrentDirectory = dir
        Dim failure As Exception = Nothing
        Dim finished As New Threading.ManualResetEventSlim
        Work.Add(Sub()
                     Try
                         body()
                     Catch ex As Exception
                         failure = ex
                     End Try
                     Forms.Main = Nothing
                     Forms.InGame = Nothing
                     Forms.Info = Nothing
                     Forms.Feedback = Nothing
                     finished.Set()
                 End Sub)
        finished.Wait()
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
        Try
            action()
        Finally
            closer.Dispose()
        End Try
        Return texts
    End Function

    'Lässt die Nachrichtenschleife laufen (Timer, Zeichnen), bis done gilt, höchstens ms Millisekunden.
    Sub PumpUntil(ByVal done As Func(Of Boolean), Optional ByVal ms As Integer = 10000)
        Dim until As Date = Now.AddMilliseconds(ms)
        Do Until done() OrElse Now > until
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

    'Führt action aus, während der Spielserver dem Programm mit answer antwortet oder, ohne answer,
    'nicht erreichbar ist (ein Proxy auf diesem Rechner nimmt seine Anfragen an).
    Sub ServerAnswers(ByVal answer As String, ByVal action As Action)
        Dim proxy = Net.WebRequest.DefaultWebProxy
        Dim fake As New Net.HttpListener
        fake.Prefixes.Add("http://*:8931/")
        If answer IsNot Nothing Then
            fake.Start()
            Dim serve As New Threading.Thread(Sub()
                                                  Try
                                                      Do
                                                          Using response = fake.GetContext().Response
                                                              Dim bytes = Text.Encoding.UTF8.GetBytes(answer)
                                                              response.OutputStream.Write(bytes, 0, bytes.Length)
                                                          End Using
                                                      Loop
                                                  Catch ex As Exception 'Proxy geschlossen
                                                  End Try
                                              End Sub) With {.IsBackground = True}
            serve.Start()
        End If
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://localhost:8931")
        Try
            action()
        Finally
            Net.WebRequest.DefaultWebProxy = proxy
            fake.Close()
        End Try
    End Sub

    'Spricht als Gegenspieler mit dem Spielserver (im Test der Stand-in aus stubs/).
    Function Post(ByVal body As String) As String
        Dim wc As New Net.WebClient
        wc.Headers.Add("Content-Type", "application/x-www-form-urlencoded")
        Return wc.UploadString("http://game-host.example/app_ext/hangman/server.php", body)
    End Function
End Module
