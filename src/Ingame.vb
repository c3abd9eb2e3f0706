' Runs one hangman round in a form: the local modes reveal letters of Vars.VWort as they are
' typed, player mode 3 only mirrors a game read from a web server, and mode 4 plays locally and
' posts each state to that server. Load builds the blank display and sizes the per-letter array
' that Check fills. Check handles both guesses and, in mode 3, applying the polled state. In mode
' 3 the Multiplayer timer calls MultiLoad, which fills Multi, and then Check, while the Stopp flag
' marks polls that produced nothing to show. Zeit counts the elapsed time shown in ZeitAnz and is
' stopped on a win, a loss or a surrender.
Imports System.Net

Public Class InGame
    ''' <summary>
    ''' Holds the letter revealed at each non-space position of the word, indexed by count; an unset
    ''' entry is shown as an underscore.
    ''' </summary>
    Dim richtig() As String
    ''' <summary>
    ''' Number of non-space positions while loading, then reused by Check as the running index into
    ''' richtig.
    ''' </summary>
    Dim count As Byte = 0
    ''' <summary>
    ''' Positions revealed so far; the round is won once this equals RScount.
    ''' </summary>
    Dim Rcount As Byte = 0
    ''' <summary>
    ''' Total non-space positions, fixed at load; for "AB C" it is 3.
    ''' </summary>
    Dim RScount As Byte
    Dim VZeitS As Byte = 0
    Dim VZeitM As Byte = 0
    ''' <summary>
    ''' Wrong guesses so far; it picks data/man/N.png, ends the round at 12 and is sent to the
    ''' server in mode 4.
    ''' </summary>
    Public LoosCounter As Byte = 0

    ''' <summary>
    ''' Set by MultiLoad when a poll yields no new state, so Multiplayer_Tick skips Check once and
    ''' clears it.
    ''' </summary>
    Dim Stopp As Boolean = False
    ''' <summary>
    ''' Becomes true after the first poll that returns game data, so a later "0" reply means the
    ''' game has ended rather than not yet started.
    ''' </summary>
    Dim Multistarted As Boolean = False
    ''' <summary>
    ''' Parts of the last server reply split on "&lt;nextop&gt;", read by Check as display text,
    ''' wrong-guess count and guessed letters.
    ''' </summary>
    Dim Multi(1) As String

    Private Sub InGame_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing the round returns to the Main form.
        Main.Show()
    End Sub

    Private Sub InGame_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Hangman " & Vars.Version & " - Spiel läuft"
        Dim Ausgabe$
        If (Vars.PlayerMode <> 3) Then
            ' Mode 4 leaves the clock off until the first guess, and Check starts it there.
            If (Vars.PlayerMode <> 4) Then Zeit.Enabled = True

            For Each c As Char In Vars.VWort
                ' A space adds a two-space gap and gets no richtig slot, so only letters count
                ' toward RScount.
                If c = " " Then Ausgabe = Ausgabe & "  " : GoTo skip
                ' Gives one slot per letter; "AB C" ends with three slots and shows "_ _   _ ".
                ReDim Preserve richtig(count)
                count += 1
                Ausgabe = Ausgabe & "_ "
skip:
            Next
            RScount = count
        Else 'MULTI
            ' Mode 3 only watches, so guessing, solution and input controls are off and the timer
            ' poll drives the display.
            BOK.Enabled = False
            LZeigen.Enabled = False
            Button1.Text = "Trennen"
            Me.Text &= " - Code: " & Vars.AuthCode
            Eingabe.Enabled = False
            Multiplayer.Enabled = True
            ' The first poll runs at once so the display does not wait for a timer tick.
            MultiLoad()
            Ausgabe = Multi(0)
        End If
        If (Vars.PlayerMode = 4) Then Button1.Text = "Trennen"
        Me.Ausgabe.Text = Ausgabe
    End Sub

    Private Sub BOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BOK.Click
        Check()
    End Sub

    Private Sub LZeigen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LZeigen.Click
        ' Lösungsanzeige
        Dim Lösung$
        For Each c As Char In Vars.VWort
            Lösung$ = Lösung & c & " "
        Next
        Zeit.Enabled = False
        Eingabe.Enabled = False
        BOK.Enabled = False
        ' In mode 4 the surrender is posted as the display text, and mode 3 watchers recognize it
        ' by "Aufgegeben".
        If Vars.PlayerMode = 4 Then
            Dim wc As New WebClient
            wc.Headers.Add("Content-Type", "application/x-www-form-urlencoded")
            Dim response As String = Nothing
            Try
                response = wc.UploadString("http://hangman-server.example/app_ext/hangman/server.php", "o=put&code=" & Vars.AuthCode & "&w=" & "Aufgegeben: " & Lösung & "&f=" & LoosCounter)
            Catch ex As WebException
                ' No answer leaves response empty, so the message below reports it.
            End Try
            If response <> "1" Then MsgBox("Fehler bei der Kommunikation mit dem Server!", MsgBoxStyle.Critical)
        End If
        Me.Ausgabe.Text = Lösung
    End Sub

    Private Sub Eingabe_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Eingabe.KeyDown
        If e.KeyCode = Keys.Enter Then e.SuppressKeyPress = True : Check()
    End Sub

    Private Sub Check()
        Dim Treffer As Boolean = False
        Dim Ausgabe$
        If (Vars.PlayerMode <> 3) Then
            If Eingabe.Text = Nothing Then MsgBox("Bitte etwas eingeben!", vbExclamation) : Exit Sub
            ' The first accepted guess starts the clock, which covers mode 4, where load left it
            ' off.
            Zeit.Enabled = True
            Dim Buchstabe$ = Me.Eingabe.Text
            ' Only positions where VWort holds this uppercased text will match.
            Buchstabe = Buchstabe.ToUpper()
            count = 0
            ' A repeated guess skips the scan, keeps the current display and counts as a hit, so
            ' it never costs a figure stage.
            If Not Me.TippedList.Items.Contains(Buchstabe) Then
                For Each c As Char In Vars.VWort
                    If (c <> " ") Then 'Trennzeichen
                        If c = Buchstabe Then 'Treffer
                            ' Rcount rises only when the slot was still unset, so a letter is
                            ' never counted twice.
                            If richtig(count) <> Buchstabe Then richtig(count) = Buchstabe : Rcount += 1
                            Treffer = True
                        End If
                        If (richtig(count) = Nothing) Then
                            Ausgabe = Ausgabe & "_ "
                        Else 'Zur Bereits Richtig-Anzeige hinzufügen
                            Ausgabe = Ausgabe & richtig(count) & " "
                        End If
                        count += 1
                    Else
                        Ausgabe = Ausgabe & "  "
                    End If
                Next
                ' Inserting at index 0 keeps the newest guess at the top.
                Me.TippedList.Items.Insert(0, Buchstabe)
            Else
                Ausgabe = Me.Ausgabe.Text
                Treffer = True
            End If

            If Treffer = False Then 'Fehler >> Männchen weiterzeichnen
                ' Each miss advances the drawing by one image, and at 12 misses the round is lost
                ' and input is disabled.
                LoosCounter += 1
                Me.HMan.Image = New Bitmap("data/man/" & LoosCounter & ".png")
                If (LoosCounter >= 12) Then
                    Zeit.Enabled = False
                    Ausgabe = "Verloren! Zeit: " & ZeitAnz.Text
                    LZeigen.Text = "Lösung"
                    Eingabe.Enabled = False
                    BOK.Enabled = False
                End If
            End If

            ' With RScount 3, revealing the third letter makes Rcount 3 and ends the round as won.
            If Rcount = RScount Then 'JUBEL
                Zeit.Enabled = False
                Ausgabe = "Gewonnen! Zeit: " & ZeitAnz.Text
                LZeigen.Text = "Lösung"
                Eingabe.Enabled = False
                BOK.Enabled = False
                Me.Ausgabe.Text = Ausgabe
            Else 'IN GAME
                Me.Ausgabe.Text = Ausgabe
                If Eingabe.Focused = False Then Eingabe.Focus()
            End If
        Else
            ' In mode 3, text containing a result word stops polling and the clock and is replaced
            ' by a line with the local time.
            Ausgabe = Multi(0)
            If Ausgabe.Contains("Gewonnen") Then Multiplayer.Enabled = False : Zeit.Enabled = False : Ausgabe = "Gewonnen! Zeit: " & ZeitAnz.Text
            If Ausgabe.Contains("Verloren") Then Multiplayer.Enabled = False : Zeit.Enabled = False : Ausgabe = "Verloren! Zeit: " & ZeitAnz.Text
            If Ausgabe.Contains("Aufgegeben") Then Multiplayer.Enabled = False : Zeit.Enabled = False : Ausgabe = Ausgabe & " - " & ZeitAnz.Text
            Me.Ausgabe.Text = Ausgabe
            ' Multi(1) is the remote wrong-guess count and picks the same figure image, and the
            ' guess list is rebuilt from Multi(2).
            If Multi(1) > 0 Then Me.HMan.Image = New Bitmap("data/man/" & Multi(1) & ".png")
            TippedList.Items.Clear()
            For Each l As Char In Multi(2)
                TippedList.Items.Add(l)
            Next
        End If
        ' In mode 4 each guess posts the display text, the wrong-guess count and the guessed
        ' letters, newest first, under Vars.AuthCode.
        If Vars.PlayerMode = 4 Then
retry:
            Try
                Dim bchstb As String = Nothing
                For Each Item As Object In Me.TippedList.Items
                    bchstb &= Item
                Next
                Dim wc As New WebClient
                wc.Headers.Add("Content-Type", "application/x-www-form-urlencoded")
                Dim response As String = wc.UploadString("http://hangman-server.example/app_ext/hangman/server.php", "o=put&code=" & Vars.AuthCode & "&w=" & WebUtility.UrlEncode(Ausgabe) & "&f=" & LoosCounter & "&g=" & WebUtility.UrlEncode(bchstb))
                ' "ip" means the game is already taken and "0" means no open game, while any reply
                ' other than "1" or an exception offers a retry that reposts the same state, and
                ' declining closes the form.
                If response = "ip" Then MsgBox("Dieses Spiel läuft bereits! Du kannst nicht beitreten!", vbExclamation) : Me.Close() : Exit Sub
                If response <> "1" And response <> "0" Then
                    If MsgBox("Fehler beim Kommunizieren mit dem Server! Nochmal versuchen? Bei Nein wird das Spiel abgebrochen.", vbYesNo) = MsgBoxResult.Yes Then GoTo retry Else Me.Close()
                End If
                If response = "0" Then
                    If MsgBox("Kein Spiel mit diesem Code offen! Nochmal überprüfen?", vbYesNo) = MsgBoxResult.Yes Then GoTo retry Else Me.Close()
                End If
            Catch ex As Exception
                If MsgBox("Fehler beim Kommunizieren mit dem Server! Nochmal versuchen? Bei Nein wird das Spiel abgebrochen.", vbYesNo) = MsgBoxResult.Yes Then GoTo retry Else Me.Close()
            End Try
        End If
        ' Clears the box for the next guess.
        Me.Eingabe.Text = Nothing
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Zeit_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Zeit.Tick
        ' Each tick counts as one second and 60 seconds roll into a minute, so 3 minutes 7 seconds
        ' shows as "03:07".
        VZeitS += 1
        If VZeitS = 60 Then
            VZeitM += 1
            VZeitS = 0
        End If
        Dim Zeit$
        If VZeitM < 10 Then
            Zeit = "0" & VZeitM & ":"
        Else
            Zeit = VZeitM & ":"
        End If
        If VZeitS < 10 Then
            Zeit = Zeit & "0" & VZeitS
        Else
            Zeit = Zeit & VZeitS
        End If
        Me.ZeitAnz.Text = Zeit
    End Sub

    'MULTI
    Private Sub MultiLoad()
        Dim wc As New WebClient
        wc.Headers.Add("Content-Type", "application/x-www-form-urlencoded")
        Dim response As String
        Try
            ' "o=see" asks for the current state of the game under Vars.AuthCode.
            response = wc.UploadString("http://hangman-server.example/app_ext/hangman/server.php", "o=see&code=" & Vars.AuthCode)
        Catch ex As WebException
            ' A poll that gets no answer is skipped, and the next tick asks again.
            Stopp = True : Exit Sub
        End Try

        If response = "ip" Then Multiplayer.Enabled = False : Stopp = True : MsgBox("Dieses Spiel läuft bereits! Du kannst nicht beitreten.", vbExclamation) : Me.Close() : Exit Sub
        ' A "0" reply before any data means the other side has not started yet, so the label says
        ' so and the tick skips Check.
        If response = "0" And Not Multistarted Then Ausgabe.Text = "Warte auf Antwort..." : Stopp = True : Exit Sub
        If Multistarted And response = "0" Then Ausgabe.Text = "Spiel beendet!" : Stopp = True : Multiplayer.Enabled = False : MsgBox("Das Spiel wurde beendet!", vbInformation) : Me.Close()

        ' Any other reply is game data, so watching has begun and the window loses its control
        ' box, leaving Button1 as the way out.
        Multistarted = True

        Me.ControlBox = False

        Multi = Split(response, "<nextop>")
    End Sub

    Private Sub Multiplayer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Multiplayer.Tick
        MultiLoad()
        ' When MultiLoad had nothing to apply, this tick ends and the flag is reset for the next
        ' poll.
        If Stopp Then Stopp = False : Exit Sub
        Zeit.Enabled = True
        ' Check in mode 3 copies the polled state into the display.
        Call Check()
    End Sub
End Class
