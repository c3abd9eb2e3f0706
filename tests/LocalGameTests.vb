''' <summary>
''' Drives Main and InGame through Harness on the UI thread, each test in a fresh folder. The
''' default word list there is the single word ab, so one-player games always play AB. Tests start
''' Main, click buttons and type letters, then read labels, lists and enabled states. Dialogs
''' captures message texts and PumpUntil lets timers run.
''' </summary>
Public Class LocalGameTests
    <Fact>
    Sub StartOpensMainWithVersionInTitle()
        RunUi(Sub()
                  Forms.Main.Show()
                  Assert.Equal("Hangman " & Global.Hangman.Vars.Version, Forms.Main.Text)
                  Assert.True(Forms.Main.Visible)
              End Sub)
    End Sub

    <Fact>
    Sub MissingPictureClosesMain()
        RunUi(Sub()
                  ' Deletes the copy RunUi placed in the temp folder, which is the current
                  ' directory, so Main finds a picture missing when it loads.
                  IO.File.Delete("data/man/7.png")
                  Dim texts = Dialogs(Sub() Forms.Main.Show())
                  Assert.StartsWith("Es fehlen Programmdaten!", texts.Single())
                  Assert.False(Forms.Main.Visible)
              End Sub)
    End Sub

    <Fact>
    Sub OnePlayerGameIsWonAndTimed()
        RunUi(Sub()
                  Forms.Main.Show()
                  Dim game = StartGame(Forms.Main.einSpieler)
                  Assert.True(game.Visible)
                  Assert.False(Forms.Main.Visible)
                  ' Each hidden letter shows as an underscore followed by a space, so AB gives "_
                  ' _ ".
                  Assert.Equal("_ _ ", game.Ausgabe.Text)
                  Guess(game, "a")
                  Assert.Equal("A _ ", game.Ausgabe.Text)
                  ' Runs the message loop for 1.2 seconds so the elapsed time shown on winning
                  ' reaches 00:01.
                  PumpUntil(Function() False, 1200)
                  Guess(game, "b")
                  Assert.Equal("Gewonnen! Zeit: 00:01", game.Ausgabe.Text)
                  Assert.False(game.Eingabe.Enabled)
              End Sub)
    End Sub

    <Fact>
    Sub OnePlayerDrawsEveryWordOfTheList()
        RunUi(Sub()
                  Forms.Main.Show()
                  Dim drawn As New HashSet(Of String)
                  For i As Integer = 1 To 30
                      ' InGame's Button1 returns to Main, as the give-up test checks, so each pass
                      ' starts a fresh game and records its word.
                      StartGame(Forms.Main.einSpieler).Button1.PerformClick()
                      drawn.Add(Global.Hangman.Vars.VWort)
                  Next
                  ' Words are played upper-cased, so the list x and y must yield exactly X and Y.
                  Assert.Equal({"X", "Y"}, drawn.OrderBy(Function(w) w))
              End Sub, words:="x" & vbLf & "y")
    End Sub

    <Fact>
    Sub TwelfthMissLosesRepeatCostsNothingEmptyGuessWarns()
        RunUi(Sub()
                  Forms.Main.Show()
                  Dim game = StartGame(Forms.Main.einSpieler)
                  Assert.Equal({"Bitte etwas eingeben!"}, Dialogs(Sub() Guess(game, "")))
                  Guess(game, "x")
                  Guess(game, "x")
                  ' The repeated X counts as one miss and is listed once.
                  Assert.Equal(1, game.LoosCounter)
                  Assert.Equal({"X"}, game.TippedList.Items.Cast(Of String))
                  Assert.NotNull(game.HMan.Image)
                  ' C to L avoid the word's letters, so together with X these are eleven misses
                  ' and the word stays hidden.
                  For Each letter As Char In "CDEFGHIJKL"
                      Guess(game, letter)
                  Next
                  Assert.Equal("_ _ ", game.Ausgabe.Text)
                  ' M is the twelfth distinct miss and ends the game; TippedList puts the newest
                  ' guess first.
                  Guess(game, "m")
                  Assert.StartsWith("Verloren! Zeit: ", game.Ausgabe.Text)
                  Assert.Equal("M", game.TippedList.Items(0))
                  Assert.False(game.BOK.Enabled)
              End Sub)
    End Sub

    <Fact>
    Sub TwoPlayersPlayTypedWordUpperCased()
        RunUi(Sub()
                  Forms.Main.Show()
                  ' With no word typed, two-player mode refuses to start.
                  Assert.Equal({"Bitte ein Wort eingeben!"}, Dialogs(Sub() StartGame(Forms.Main.zweispieler)))
                  Assert.True(Forms.Main.EWort.UseSystemPasswordChar)
                  ' Wortshow unmasks the typed word.
                  Forms.Main.Wortshow.Checked = True
                  Assert.False(Forms.Main.EWort.UseSystemPasswordChar)
                  Dim game = StartGame(Forms.Main.zweispieler, "anna")
                  Assert.Equal("ANNA", Global.Hangman.Vars.VWort)
                  Guess(game, "n")
                  ' One guess reveals both N.
                  Assert.Equal("_ N N _ ", game.Ausgabe.Text)
              End Sub)
    End Sub

    <Fact>
    Sub GiveUpShowsWordAndNewGameReturnsToMain()
        RunUi(Sub()
                  Forms.Main.Show()
                  Dim game = StartGame(Forms.Main.einSpieler)
                  ' Giving up with LZeigen reveals the word, and Button1 then hides the game and
                  ' shows Main again.
                  game.LZeigen.PerformClick()
                  Assert.Equal("A B ", game.Ausgabe.Text)
                  Assert.False(game.Eingabe.Enabled)
                  Assert.False(game.Zeit.Enabled)
                  game.Button1.PerformClick()
                  Assert.False(game.Visible)
                  Assert.True(Forms.Main.Visible)
              End Sub)
    End Sub

    <Fact>
    Sub NoWordListOffersDownload()
        RunUi(Sub()
                  Forms.Main.Show()
                  ' With no db.hdb, the one-player start offers a download; answering No keeps
                  ' Main open.
                  Dim texts = Dialogs(Sub() StartGame(Forms.Main.einSpieler), DialogResult.No)
                  Assert.StartsWith("Keine Wörter für den Computer gefunden!", texts.Single())
                  Assert.True(Forms.Main.Visible)
              End Sub, words:=Nothing)
    End Sub

    <Fact>
    Sub InfoOpensFeedback()
        RunUi(Sub()
                  Forms.Main.Show()
                  ' Button2 opens Info, whose Feedback button opens the Feedback form.
                  Forms.Main.Button2.PerformClick()
                  Assert.Equal("Hangman " & Global.Hangman.Vars.Version & " - Info", Forms.Info.Text)
                  Forms.Info.BFeedback.PerformClick()
                  Assert.True(Forms.Feedback.Visible)
                  Assert.Equal("Hangman " & Global.Hangman.Vars.Version & " - Feedback", Forms.Feedback.Text)
              End Sub)
    End Sub
End Class
