' STAND-IN: the draw server's stand-in, a console program on 127.0.0.1. It is not the real server.
Module Program
    ''' <summary>
    ''' DrawServer [port] [update file]: serves the draw games' API under /api/, Dear's under /dear/
    ''' and the update file at /update/GAME.bat.exe until Enter is pressed or the process ends.
    ''' </summary>
    Sub Main(ByVal args() As String)
        Dim Port As Integer = If(args.Length > 0, CInt(args(0)), 8808)
        Dim Server As New DrawServer(Port, If(args.Length > 1, args(1), ""))
        Server.Start()
        Console.WriteLine("Draw server stand-in on http://127.0.0.1:" & Port & "/")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
