Public Class Main
    Dim cmdnoupdate As Boolean = False
    Dim db() As String
    Dim dbloaded As Boolean = False
    Dim rndmax As Double
    Dim Dwl_Error As Boolean = False
    'Kontrolliert ein spieler
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Start()
    End Sub
    'Alle nächsten Subs seherklären sich selbst:
    Private Sub einSpieler_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles einSpieler.CheckedChanged
        If einSpieler.Checked = True Then
            EWort.Enabled = False
            EWort.Text = Nothing
            Wortshow.Enabled = False
            ' PlayerMode: 1 = one player, 2 = two players on one computer, 3 = online with the
            ' word set here, 4 = online guessing by code. Start branches on these numbers.
            PlayerMode = 1
            Anweisung.Text = "Wort mit max. 20 Zeichen das erraten werden soll:"
        End If
    End Sub

    Private Sub zweispieler_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles zweispieler.CheckedChanged
        If zweispieler.Checked = True Then
            EWort.Enabled = True
            EWort.Text = Nothing
            Wortshow.Enabled = True
            PlayerMode = 2
            Anweisung.Text = "Wort mit max. 20 Zeichen das erraten werden soll:"
        End If
    End Sub

    Private Sub Wortshow_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Wortshow.CheckedChanged
        ' The checkbox switches the masking of the entered word on and off.
        If Wortshow.Checked = True Then
            EWort.UseSystemPasswordChar = False
        End If
        If Wortshow.Checked = False Then
            EWort.UseSystemPasswordChar = True
        End If
    End Sub

    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Titelaktualisierung
        Me.Text = "Hangman " & Version

        'Dateifehlererkennung (Medateien)
        Dim DatenVorhanden As Boolean = True
        ' All twelve images from 1.png to 12.png must exist. A single missing one is enough to
        ' close the form.
        If Not IO.File.Exists("data/man/1.png") Then
            DatenVorhanden = False
        End If
        If Not IO.File.Exists("data/man/2.png") Then
            DatenVorhanden = False
        End If
        If Not IO.File.Exists("data/man/3.png") Then
            DatenVorhanden = False
        End If
        If Not IO.File.Exists("data/man/4.png") Then
            DatenVorhanden = False
        End If
        If Not IO.File.Exists("data/man/5.png") Then
            DatenVorhanden = False
        End If
        If Not IO.File.Exists("data/man/6.png") Then
            DatenVorhanden = False
        End If
        If Not IO.File.Exists("data/man/7.png") Then
            DatenVorhanden = False
        End If
        If Not IO.File.Exists("data/man/8.png") Then
            DatenVorhanden = False
        End If
        If Not IO.File.Exists("data/man/9.png") Then
            DatenVorhanden = False
        End If
        If Not IO.File.Exists("data/man/10.png") Then
            DatenVorhanden = False
        End If
        If Not IO.File.Exists("data/man/11.png") Then
            DatenVorhanden = False
        End If
        If Not IO.File.Exists("data/man/12.png") Then
            DatenVorhanden = False
        End If
        If DatenVorhanden = False Then
            MsgBox("Es fehlen Programmdaten! Bitte installiere das Programm erneut!", MsgBoxStyle.Critical)
            Me.Close()
            Exit Sub
        End If

        'Bestimmte Start-Parameter reagieren
        Dim start As String
        ' The arguments are compared exactly, so only "noupdate" in lower case counts.
        For Each start In Environment.GetCommandLineArgs()
            If start = "noupdate" Then
                cmdnoupdate = True
            End If
        Next

        UpdateRun.RunWorkerAsync()
    End Sub

    Private Sub UpdateRun_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles UpdateRun.DoWork
        ' This runs on the worker thread. Every exception is swallowed, so a failed check never
        ' reaches the user.
        Try
            ' A file named NoUpdate in the current directory, or the argument "noupdate", skips
            ' the check.
            If Not My.Computer.FileSystem.FileExists(My.Computer.FileSystem.CurrentDirectory & "/NoUpdate") And cmdnoupdate = False Then
                ' The second argument is the ping timeout in milliseconds.
                If My.Computer.Network.IsAvailable And My.Computer.Network.Ping("game-host.example", 5000) Then
                    Dim Webclient As New System.Net.WebClient
                    Dim RemoteVersion As String = Webclient.DownloadString("http://game-host.example/appvers.php?a=hangman&v=" & Version)
                    Dim UpdateProc As New Diagnostics.Process
                    ' Only the exact answer "true" offers the download. Any other answer is
                    ' ignored.
                    If RemoteVersion = "true" Then
                        If MsgBox("Eine neue Version ist verfügbar!" & vbCrLf & vbCrLf & "Jetzt herunterladen?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            ' The file name is a URL, so starting the process opens it with the
                            ' default web program.
                            UpdateProc.StartInfo.FileName = "http://game-host.example/?d=hangman"
                            UpdateProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                            UpdateProc.Start()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            'Nur eine Zwischenlösung, da zu viele Fehlermeldungen auftreten
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Info.Show()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        DB_Download()
    End Sub
    'DB_Download führt ein Download der Hangman Datenbank durch
    Private Sub DB_Download()
        'Ein Download kann nur durchgeführt werden, wenn Internet verfügbar ist
        If My.Computer.Network.IsAvailable And My.Computer.Network.Ping("game-host.example", 5000) Then
            'Download wird gestartet, zuerst ermittelt sich das Programm nach der lokalen Datei, ist diese vorhanden, so wird sie um-
            'benannt, damit bei einem Download-Fehler, die alte Datei wiederhergstellt werden kann
            If IO.File.Exists("data/db.hdb") Then
                ' RenameFile takes only a new file name, not a path, so the backup stays in the
                ' data folder as data/a_db.hdb.
                My.Computer.FileSystem.RenameFile("data/db.hdb", "a_db.hdb")
            End If
            'Der eigentliche Download wird gestartet
            Try
                My.Computer.Network.DownloadFile("http://download.game-host.example/gson/hangman/db.hdb", "data/db.hdb")
            Catch ex As Exception
                'Fehler beim Download, Programm versucht daher, die vorherige Datenbank wiederherszustellen
                MsgBox("Beim aktualisieren der Wörter ist ein Fehler aufgetreten! Die ursprüngliche Datenbank wird wiederhergestellt", MsgBoxStyle.Exclamation)
                If IO.File.Exists("data/a_db.hdb") Then
                    ' Same rule: "db.hdb" is a name, so the backup returns to data/db.hdb.
                    My.Computer.FileSystem.RenameFile("data/a_db.hdb", "db.hdb")
                End If
                'Es kann keine weitere Ausführtung mehr erfolgen. Es wird die momentan vorhandene Datenbank verarbeitet
                Exit Sub
            End Try
            'Aktualisierung war erfolgreich, alte Datenbank wird nicht mehr benötigt und gelöscht
            If IO.File.Exists("data/a_db.hdb") Then
                My.Computer.FileSystem.DeleteFile("data/a_db.hdb")
            End If
            'Aktualisierte Datenbank wird nun verarbeitet
            DB_Verarbeitung()
            'Bekanntgabe, dass die Aktualisierung erfolgreich war
            MsgBox("Die Wörter wurden erfolgreich aktualisiert!", MsgBoxStyle.Information)
        Else
            'Server kann nicht erreicht werden
            MsgBox("Der Server ist nicht erreichbar! Versuche es später nocheinmal, oder stelle eine Verbindung zum Internet her!", MsgBoxStyle.Critical)
        End If

    End Sub
    'DB_Verarbeitung bereitet das Zufallswort aus der Datenbank vor
    Private Sub DB_Verarbeitung()
        Try
            'Ermittelt, ob die Daten vorhanden sind
            If Not IO.File.Exists("data/db.hdb") Then
                'Daten sind nicht vorhanden, es wird angeboten die neuen Daten herunter zu laden
                If Not MsgBox("Keine Wörter für den Computer gefunden!" & vbCrLf & vbCrLf & "Sollen sie jetzt aktualisiert werden?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    'Kein Download erwünscht, Variable wird um Fehler zu verhindern auf True gesetzt
                    Dwl_Error = True
                    ' Start checks this flag after loading and resets it, so the next start with
                    ' one player tries to load again.
                    Exit Sub
                Else
                    'Download wird durchgeführt
                    DB_Download()
                    ' DB_Download already calls DB_Verarbeitung after a successful download. If
                    ' the download fails, dbloaded stays False and Start stops.
                    Exit Sub
                End If
            End If

            '------------------------------Flat File-------------------------------------
            Dim wort As Integer
            ' The file was checked to exist above, so OpenOrCreate opens it here.
            Dim DBReader As New IO.FileStream("data/db.hdb", IO.FileMode.OpenOrCreate)
            Dim datareader As New IO.StreamReader(DBReader)
            wort = 0
            'DB abrufen:
            ReDim db(0)
            ' wort is the next free index, and db is always one slot longer than the lines read so
            ' far. The spare slot is trimmed after the loop.
            Do Until datareader.Peek = -1
                Dim line As String = datareader.ReadLine
                db(wort) = line
                wort = wort + 1
                ReDim Preserve db(wort)
            Loop
            datareader.Close()
            'Max. Rund
            wort = wort - 1
            ' An empty list has no word to draw, so it is reported like any other database error.
            If wort < 0 Then Throw New IO.InvalidDataException()
            ReDim Preserve db(wort)
            rndmax = wort
            dbloaded = True
        Catch ex As Exception
            MsgBox("Beim verarbeiten der Datenbank ist ein Fehler aufgetreten!", MsgBoxStyle.Critical)
            Dwl_Error = True
        End Try
    End Sub

    Private Sub EWort_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles EWort.KeyDown
        ' Suppressing the key press keeps Enter from reaching the text box.
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            Start()
        End If
    End Sub
    'Start bereitet das Spiel vor
    Private Sub Start()
        'Fehlererkennung
        If EWort.Text = Nothing And PlayerMode <> 1 Then
            MsgBox("Bitte ein Wort eingeben!", MsgBoxStyle.Information)
        Else
            'Wortefilter
            If PlayerMode = 3 Then
                Dim tcheck As Boolean = False
                Dim bchar As Char
                ' The word is appended unescaped to the form body sent to the server below. An &
                ' or = there would start a new field, so such characters are refused before any
                ' request is made.
                For Each bchar In EWort.Text
                    If bchar = "&" Then
                        tcheck = True
                    End If
                    If bchar = "=" Then
                        tcheck = True
                    End If
                    If bchar = "(" Then
                        tcheck = True
                    End If
                    If bchar = ")" Then
                        tcheck = True
                    End If
                    If bchar = "[" Then
                        tcheck = True
                    End If
                    If bchar = "]" Then
                        tcheck = True
                    End If
                    If bchar = "/" Then
                        tcheck = True
                    End If
                    If bchar = "%" Then
                        tcheck = True
                    End If
                    If bchar = "$" Then
                        tcheck = True
                    End If
                    If bchar = "\" Then
                        tcheck = True
                    End If
                    If bchar = "{" Then
                        tcheck = True
                    End If
                    If bchar = "}" Then
                        tcheck = True
                    End If
                    If bchar = ">" Then
                        tcheck = True
                    End If
                    If bchar = "<" Then
                        tcheck = True
                    End If
                    If bchar = "'" Then
                        tcheck = True
                    End If
                Next
                If EWort.Text.Contains("<nextop>") Then
                    tcheck = True
                End If
                If tcheck = True Then
                    'Eingabe enthält ungültige Zeichen
                    MsgBox("Das Wort enthält ungültige Zeichen!", MsgBoxStyle.Information)
                    Exit Sub
                End If
            End If
            'Festlegung der SWort Variable
            If PlayerMode = 1 Then
                ' The word list is read only on the first start with one player. A download
                ' through Button3 reloads it.
                If dbloaded = False Then
                    DB_Verarbeitung()
                    If Dwl_Error = True Or dbloaded = False Then
                        Dwl_Error = False
                        Exit Sub
                    End If
                End If
                'Kleine Zufallszahlengenerierung
                Randomize()
                Dim zz As Double
                zz = Int((rndmax + 1) * Rnd())
                VWort = db(zz).ToUpper
            End If
            If PlayerMode = 2 Then
                VWort = EWort.Text.ToUpper
            End If
            If PlayerMode = 3 Then
                Dim i As Byte 'Rundenzähler
                'Authenifizierungscode generieren
                Do
                    i = 0 'Runde 0
                    AuthCode = Nothing 'AuthCode zurücksetzen
                    ' Builds four digits from 0 to 8, which allows 9^4 = 6561 different codes.
                    Do
                        i = i + 1 'Runde +1
                        AuthCode = AuthCode & ZufallsZiffer() 'Neue Zahl an AuthCode anhängen
                    Loop Until i = 4

                    'Fenster mit generiertem Code anzeigen
                    MsgBox("Bitte gebe diesen Authentifizierungscode an deinen Gegner weiter: " & AuthCode, MsgBoxStyle.Information)


                    'Serverkommunikation
                    Dim wc As New System.Net.WebClient
                    wc.Headers.Add("Content-Type", "application/x-www-form-urlencoded")
                    Dim wrec As String ' Wird die Server-Antwort sein
                    Try
                        wrec = wc.UploadString("http://game-host.example/app_ext/hangman/server.php", "o=reg&code=" & AuthCode & "&w=" & EWort.Text.ToUpper)

                        ' "0" means the code is already registered, and "1" means it was accepted.
                        If wrec = "0" Then
                            'Code ist schon vorhanden, neuen generieren und nochmal probieren
                        ElseIf wrec = "1" Then
                            'Passt, weiter
                            Exit Do
                        Else
                            'Unbekannte Antwort oder schwerer Fehler
                            MsgBox("Fehler beim Kommunizieren mit dem Server!", MsgBoxStyle.Critical)
                            ' Checking the local radio button runs its handler, which sets
                            ' PlayerMode to 2 and clears the entered word.
                            zweispieler.Checked = True
                            Exit Sub
                        End If
                    Catch ex As Exception
                        MsgBox("Fehler beim Kommunizieren mit dem Server!" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                        Exit Sub
                    End Try
                Loop
            End If
            If PlayerMode = 4 Then
                Dim wc As New System.Net.WebClient
                ' In mode 4 the text box holds the opponent's code instead of a word.
                AuthCode = EWort.Text
                Dim wrec As String
                Try
                    wc.Headers.Clear()
                    wc.Headers.Add("Content-Type", "application/x-www-form-urlencoded")
                    wrec = wc.UploadString("http://game-host.example/app_ext/hangman/server.php", "o=con&code=" & AuthCode)

                    ' Any answer other than "0" is used as the word to guess.
                    If wrec = "0" Then
                        'Code nicht vorhanden
                        MsgBox("Ein Spiel mit diesem Code, ist nicht offen!", MsgBoxStyle.Information)
                        Exit Sub
                    Else
                        'Code vorhanden
                        VWort = wrec
                    End If
                Catch ex As Exception
                    MsgBox("Fehler beim Kommunizieren mit dem Server!" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Critical)
                    Exit Sub
                End Try
            End If
            'Alle erforderlichen Daten ermittelt, Spiel kann gestartet werden
            Me.Hide()
            InGame.Show()
        End If
    End Sub
    'Liefert eine zufällige Ziffer von 0 bis 8 für den Authentifizierungscode
    Private Function ZufallsZiffer() As Integer
        Dim buffer(0) As Byte
        Using rng As New System.Security.Cryptography.RNGCryptoServiceProvider()
            ' Bytes 252 to 255 are drawn again: 252 = 28 × 9, so each digit 0 to 8 is backed by
            ' exactly 28 byte values and Mod 9 favours none of them.
            Do
                rng.GetBytes(buffer)
            Loop While buffer(0) >= 252
        End Using
        Return buffer(0) Mod 9
    End Function
    'Das neuer Programm-Design Implementation entworfen:
    Private Sub zweispieleronline_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles zweispieleronline.CheckedChanged
        If zweispieleronline.Checked = True Then
            EWort.Enabled = True
            EWort.Text = Nothing
            Wortshow.Enabled = True
            PlayerMode = 3
            Anweisung.Text = "Wort mit max. 20 Zeichen das erraten werden soll:"
        End If
    End Sub

    Private Sub zweispieleronline_raten_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles zweispieleronline_raten.CheckedChanged
        If zweispieleronline_raten.Checked = True Then
            EWort.Enabled = True
            EWort.Text = Nothing
            Wortshow.Enabled = True
            PlayerMode = 4
            Anweisung.Text = "Authentifizierungscode deines Gegners:"
        End If
    End Sub
End Class
