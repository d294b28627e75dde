''' <summary>
''' The server's answer to PINGKTS, read with XmlSerializer.
''' </summary>
Public Class PingResponse
    Public PingTime As String
    Public AdminLink As String
    Public Comp0Edit As Integer
    Public StartlistID As Integer
    Public StartNrList As New List(Of StartNrObject)
    Public FileList As New List(Of FileObject)
End Class
