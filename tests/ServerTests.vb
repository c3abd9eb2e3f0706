'Braucht den Spielserver: der Test-Befehl des README startet den Stand-in aus stubs/ mit 1.1 als neuester Version.
Public Class ServerTests
    ''' <summary>
    ''' Swaps in a given Version for one Main start, answers No to any offer and returns the message
    ''' texts. Showing Main inside Dialogs catches the update offer, and PumpUntil waits until
    ''' UpdateRun is idle. The Finally restores the real Version for later tests.
    ''' </summary>
    Private Function UpdateOffers(ByVal version As String, ByVal noUpdate As Boolean) As List(Of String)
        Dim texts As List(Of String) = Nothing
        Dim own As String = Global.Hangman.Vars.Version
        Global.Hangman.Vars.Version = version
        Try
            RunUi(Sub()
                      texts = Dialogs(Sub()
                                          Forms.Main.Show()
                                          PumpUntil(Function() Not Forms.Main.UpdateRun.IsBusy)
                                      End Sub, DialogResult.No)
                  End Sub, noUpdate:=noUpdate)
        Finally
            Global.Hangman.Vars.Version = own
        End Try
        Return texts
    End Function

    <Fact>
    Sub UpdateCheckOffersOnlyANewerVersion()
        ' The server's newest version is 1.1, and it answers true only for a strictly older
        ' version. So 1.0 gets the offer and 1.1 does not, and a NoUpdate file suppresses the
        ' offer even for 1.0.
        Assert.Equal({"Eine neue Version ist verfügbar!" & vbCrLf & vbCrLf & "Jetzt herunterladen?"}, UpdateOffers("1.0", False))
        Assert.Empty(UpdateOffers("1.1", False))
        Assert.Empty(UpdateOffers("1.0", True))
    End Sub

    <Fact>
    Sub WordListDownloadReplacesWordsAndFailedOneRestoresThem()
        RunUi(Sub()
                  Forms.Main.Show()
                  StartGame(Forms.Main.einSpieler).Button1.PerformClick()
                  ' Button3 downloads the server's word list into data/db.hdb. The old word ab
                  ' must be gone and the temporary a_db.hdb removed.
                  Assert.Equal({"Die Wörter wurden erfolgreich aktualisiert!"}, Dialogs(Sub() Forms.Main.Button3.PerformClick()))
                  Dim words = IO.File.ReadAllLines("data/db.hdb")
                  Assert.DoesNotContain("ab", words)
                  Assert.False(IO.File.Exists("data/a_db.hdb"))
                  StartGame(Forms.Main.einSpieler).Button1.PerformClick()
                  Assert.Contains(Global.Hangman.Vars.VWort, words.Select(Function(w) w.ToUpper()))

                  ' The proxy points at a port where nothing listens, so the download fails with a
                  ' message. The previous list must come back unchanged, with no a_db.hdb left.
                  ServerAnswers(Nothing, Sub() Assert.StartsWith("Beim aktualisieren der Wörter ist ein Fehler aufgetreten!", Dialogs(Sub() Forms.Main.Button3.PerformClick()).Single()))
                  Assert.Equal(words, IO.File.ReadAllLines("data/db.hdb"))
                  Assert.False(IO.File.Exists("data/a_db.hdb"))
              End Sub)
    End Sub

    <Fact>
    Sub SetWordOnlineRegistersCodeAndShowsGuessersState()
        RunUi(Sub()
                  Forms.Main.Show()
                  ' The server splits posted fields at &, so a word containing it is refused with
                  ' a message.
                  Assert.Equal({"Das Wort enthält ungültige Zeichen!"}, Dialogs(Sub() StartGame(Forms.Main.zweispieleronline, "a&b")))
                  Dim texts = Dialogs(Sub() StartGame(Forms.Main.zweispieleronline, "Otto"))
                  Dim code As String = Global.Hangman.Vars.AuthCode
                  ' Codes are four digits from 0 to 8, and the last message shown ends with the
                  ' code.
                  Assert.Matches("^[0-8]{4}$", code)
                  Assert.EndsWith(code, texts.Last())
                  Assert.Equal("OTTO", Post("o=con&code=" & code))
                  Dim game = Forms.InGame
                  ' Posts the guesser's state as the server stores it: the shown word, the miss
                  ' count and the guessed letters. The setter's window polls this state and
                  ' displays it.
                  Post("o=put&code=" & code & "&w=_ T T _ &f=1&g=TX")
                  PumpUntil(Function() game.Ausgabe.Text = "_ T T _ ")
                  Assert.Equal("_ T T _ ", game.Ausgabe.Text)
                  ' Each character of g becomes one TippedList entry.
                  Assert.Equal({"T", "X"}, game.TippedList.Items.Cast(Of Object).Select(Function(l) l.ToString()))
                  Assert.NotNull(game.HMan.Image)
                  'Eine Abfrage ohne Antwort wird übergangen, die nächste zeigt den neuen Stand
                  ServerAnswers(Nothing, Sub() PumpUntil(Function() False, 1500))
                  Post("o=put&code=" & code & "&w=O T T _ &f=1&g=OTX")
                  PumpUntil(Function() game.Ausgabe.Text = "O T T _ ")
                  Assert.Equal("O T T _ ", game.Ausgabe.Text)
                  'Läuft das Spiel schon auf einem anderen Rechner, schließt eine Meldung das Fenster
                  ServerAnswers("ip", Sub() Assert.Equal({"Dieses Spiel läuft bereits! Du kannst nicht beitreten."}, Dialogs(Sub() PumpUntil(Function() Not game.Visible))))
                  Assert.True(Forms.Main.Visible)
              End Sub)
    End Sub

    <Fact>
    Sub GuessOnlineByCodeSendsEachGuessAndGivingUp()
        RunUi(Sub()
                  Forms.Main.Show()
                  'Eine 9 kommt in keinem gezogenen Code vor
                  Dim code As String = "9" & (Now.Ticks Mod 100000000)
                  ' Codes starting with 9 are never registered, so con gets 0 and the game is
                  ' refused.
                  Assert.Equal({"Ein Spiel mit diesem Code, ist nicht offen!"}, Dialogs(Sub() StartGame(Forms.Main.zweispieleronline_raten, code)))
                  Post("o=reg&code=" & code & "&w=OTTO")
                  Dim game = StartGame(Forms.Main.zweispieleronline_raten, code)
                  Assert.Equal("OTTO", Global.Hangman.Vars.VWort)
                  Guess(game, "t")
                  ' see joins the shown word, the misses and the guessed letters with <nextop>; T
                  ' hits, so misses stay 0.
                  Assert.Equal("_ T T _ <nextop>0<nextop>T", Post("o=see&code=" & code))
                  Guess(game, "x")
                  ' X misses and raises the count to 1; the newest letter comes first.
                  Assert.Equal("_ T T _ <nextop>1<nextop>XT", Post("o=see&code=" & code))
                  ServerAnswers(Nothing, Sub() Assert.Equal({"Fehler bei der Kommunikation mit dem Server!"}, Dialogs(Sub() game.LZeigen.PerformClick())))
                  ' The failed give-up still reveals the word locally.
                  Assert.Equal("O T T O ", game.Ausgabe.Text)
                  game.LZeigen.PerformClick()
                  ' The second give-up reaches the server with the word prefixed by Aufgegeben and
                  ' nothing after the last <nextop>.
                  Assert.Equal("Aufgegeben: O T T O <nextop>1<nextop>", Post("o=see&code=" & code))
              End Sub)
    End Sub
End Class
