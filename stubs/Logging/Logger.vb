''' <summary>
''' Stand-in for the Enterprise Library logging block, which no package registry reached here
''' serves. Only Logger.Write, the one member the project calls: each message is one line on
''' standard output, behind the date and time.
''' </summary>
Public Class Logger

    Public Shared Sub Write(ByVal message As Object)
        Console.WriteLine(DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss.fff") & " " & Convert.ToString(message))
    End Sub

End Class
