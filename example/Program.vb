' Stands in for a web server: serves the page of example/ named on the command line through
' ASP.NET's own hosting and prints its HTML to the console.
Module Program
    Sub Main(args As String())
        Dim root = Path.GetDirectoryName(AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar))
        Dim host = CType(ApplicationHost.CreateApplicationHost(GetType(PageHost), "/", root), PageHost)
        host.Serve(args(0))
    End Sub
End Module

Public Class PageHost
    Inherits MarshalByRefObject

    Public Sub Serve(page As String)
        HttpRuntime.ProcessRequest(New SimpleWorkerRequest(page, "", Console.Out))
        Console.Out.Flush()
    End Sub
End Class
