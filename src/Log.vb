Imports System.IO

''' <summary>
''' Appends lines to the log file beside the program; both of HeadForm's threads write to it.
''' </summary>
Public Class Log
    Private Shared objLock As New Object

    Public Shared Sub WriteLine(text As String)
        SyncLock objLock
            File.AppendAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SkytteOnline.log"), Now.ToString & " " & text & Environment.NewLine)
        End SyncLock
    End Sub
End Class
