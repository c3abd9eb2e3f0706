' Stand-in for the game's web server, which can't be had here: one server on port 80 of this
' machine for the names game-host.example, download.game-host.example and hangman-server.example,
' which its start points at this machine in /etc/hosts. It answers the update check, serves the
' word list db.hdb beside it and keeps the online games in memory.
' Start: mono GameServer.exe [newest version]  (no version given: nothing is newer)
Module GameServer
    ReadOnly HostNames As String() = {"game-host.example", "download.game-host.example", "hangman-server.example"}
    'Code -> {Wort, Stand des Ratenden (Nothing, bis er etwas sendet)}
    ReadOnly Games As New Dictionary(Of String, String())
    Dim Newest As Version

    Sub Main(ByVal args As String())
        If args.Length > 0 Then Newest = New Version(args(0))
        Dim known = IO.File.ReadAllLines("/etc/hosts").SelectMany(Function(line) line.Split({" "c, vbTab(0)}))
        If Not HostNames.All(Function(name) known.Contains(name)) Then
            IO.File.AppendAllText("/etc/hosts", "127.0.0.1 " & String.Join(" ", HostNames) & vbLf)
        End If
        Dim listener As New Net.HttpListener
        listener.Prefixes.Add("http://*:80/")
        listener.Start()
        Console.WriteLine("Game server on port 80, newest version: " & If(Newest Is Nothing, "none", Newest.ToString()))
        Do
            Dim context = listener.GetContext()
            Dim answer As String = Respond(context.Request)
            If answer Is Nothing Then
                context.Response.StatusCode = 404
            Else
                Dim bytes = Text.Encoding.UTF8.GetBytes(answer)
                context.Response.ContentType = "text/plain; charset=utf-8"
                context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            End If
            context.Response.Close()
        Loop
    End Sub

    Function Respond(ByVal request As Net.HttpListenerRequest) As String
        Select Case request.Url.AbsolutePath
            Case "/appvers.php"
                Dim current As Version = Nothing
                Return If(Newest IsNot Nothing AndAlso Version.TryParse(request.QueryString("v"), current) AndAlso Newest > current, "true", "false")
            Case "/"
                Return "Hangman " & Convert.ToString(Newest)
            Case "/gson/hangman/db.hdb"
                Return IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "db.hdb"))
            Case "/app_ext/hangman/server.php"
                'Felder am ersten = geteilt und dekodiert (Main und das Aufgeben senden sie unmaskiert)
                Dim fields As New Dictionary(Of String, String)
                For Each pair In New IO.StreamReader(request.InputStream, Text.Encoding.UTF8).ReadToEnd().Split("&"c)
                    Dim parts = pair.Split({"="c}, 2)
                    fields(parts(0)) = Net.WebUtility.UrlDecode(If(parts.Length > 1, parts(1), ""))
                Next
                Return Play(fields)
        End Select
        Return Nothing
    End Function

    Function Play(ByVal fields As Dictionary(Of String, String)) As String
        Dim code As String = fields("code")
        Dim game As String() = Nothing
        Dim open As Boolean = Games.TryGetValue(code, game)
        Select Case fields("o")
            Case "reg"
                If open Then Return "0"
                Games(code) = {fields("w"), Nothing}
                Return "1"
            Case "con"
                Return If(open, game(0), "0")
            Case "put"
                If Not open Then Return "0"
                Dim guessed As String = Nothing
                fields.TryGetValue("g", guessed)
                game(1) = fields("w") & "<nextop>" & fields("f") & "<nextop>" & guessed
                Return "1"
            Case "see"
                Return If(open AndAlso game(1) IsNot Nothing, game(1), "0")
        End Select
        Return Nothing
    End Function
End Module
