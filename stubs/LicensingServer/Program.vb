' Stand-in for the licence server that Module1.ValidateKey asks. It always refuses:
' every request, whatever its key, is answered with the line "invalid".
Module Program

    Sub Main(args As String())
        Dim listener As New System.Net.HttpListener()
        listener.Prefixes.Add("http://+:" & args(0) & "/")
        listener.Start()
        Do
            Dim context = listener.GetContext()
            Console.WriteLine(context.Request.Url)
            Dim answer = System.Text.Encoding.ASCII.GetBytes("""invalid""")
            context.Response.OutputStream.Write(answer, 0, answer.Length)
            context.Response.Close()
        Loop
    End Sub

End Module
