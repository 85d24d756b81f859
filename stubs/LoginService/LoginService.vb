' Stand-in for the clan login service: answers Form1.Login's POST on 127.0.0.1 at the port given
' as the first argument, checking the name and code hash against users.txt beside this program.
Module LoginService

    Sub Main(ByVal Arguments As String())
        Dim Users = IO.File.ReadAllLines(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "users.txt")).
            Where(Function(Line) Not Line.StartsWith("#") AndAlso Line.Contains(",")).
            Select(Function(Line) Line.Split(","c))
        Dim Listener As New Net.HttpListener()
        Listener.Prefixes.Add("http://127.0.0.1:" & Arguments(0) & "/")
        Listener.Start()
        Console.WriteLine("Login stand-in listening on 127.0.0.1:" & Arguments(0))
        Do
            Dim Context = Listener.GetContext()
            Dim Body As String
            Using Reader As New IO.StreamReader(Context.Request.InputStream)
                Body = Reader.ReadToEnd()
            End Using
            Dim Form = Body.Split("&"c).Select(Function(Pair) Pair.Split("="c)).
                Where(Function(Pair) Pair.Length = 2).
                ToDictionary(Function(Pair) Pair(0), Function(Pair) Uri.UnescapeDataString(Pair(1).Replace("+", " ")))
            Dim Name As String = If(Form.ContainsKey("username"), Form("username"), "")
            Dim Hash As String = If(Form.ContainsKey("password"), Form("password"), "")
            Dim User = Users.FirstOrDefault(Function(Fields) Fields(0) = Name AndAlso String.Equals(Fields(1), Hash, StringComparison.OrdinalIgnoreCase))
            Dim Reply As String = If(User Is Nothing, "Not found", "Id_006TLE" & User(0) & User(2))
            Console.WriteLine(Name & ": " & Reply)
            Dim Bytes = Text.Encoding.UTF8.GetBytes(Reply)
            Context.Response.ContentLength64 = Bytes.Length
            Context.Response.OutputStream.Write(Bytes, 0, Bytes.Length)
            Context.Response.Close()
        Loop
    End Sub

End Module
