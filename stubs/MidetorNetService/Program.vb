' Stand-in for the web service MidetorNetService, which can't be had here:
' MidetorNetService.exe <Port> listens on http://127.0.0.1:<Port>/ until it is ended.
Module Program
    Function Main(ByVal args() As String) As Integer
        If args.Length <> 1 OrElse Not IsNumeric(args(0)) Then
            Console.Error.WriteLine("Aufruf: MidetorNetService <Port>")
            Return 1
        End If
        Dim dataPath As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Server).Assembly.Location), "Daten")
        Call New Server(CInt(args(0)), dataPath).Start()
        Console.WriteLine("MidetorNetService (Stand-in) auf http://127.0.0.1:" & args(0) & "/MidetorNetService.asmx")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
        Return 0
    End Function
End Module
