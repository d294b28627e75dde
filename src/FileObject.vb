''' <summary>
''' A file that the server sends with the ping answer, for the program to write.
''' </summary>
Public Class FileObject
    Public filetype As String
    Public filepath As String
    Public filename As String
    Public filecontent As String
End Class
