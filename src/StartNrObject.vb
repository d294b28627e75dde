''' <summary>
''' An entry of the start number list in the ping answer; the program keeps the list as it comes.
''' </summary>
Public Class StartNrObject
End Class
