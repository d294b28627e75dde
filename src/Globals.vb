' Holds shared settings and state as public instance fields. These cover the server URL and
' location, file paths, the offline flag, trace level and competition number. They also include
' competition identifiers, kept as strings that default to "0", and the arrays and counter used
' for active-file administration.
Imports SkytteOnlineGALNEREL.StartNrObject
Public Class Globals


    ' Globals
    Public TextBoxURL As String
    Public TextBoxLocation As String
    Public TextBoxStartlistPath As String
    Public TextBoxMLLederPath As String
    Public Offline As String
    Public Tracelevel As Integer

    Public Comp_Nr As Integer

    Public Comp_use_startnr As String
    Public TextBoxResponse, TextBoxStatusDescription As String
    Public LastWriteTime As Date

    ' ObjActiveFile administration
    Public vFilnrObject_arr(), vFilnrObject_arr_all() As Object
    Public vActive_arr() As Integer
    Public vLoopCounter As Integer
    Public StartNrList As List(Of StartNrObject)

    Public Comp0Edit As Integer ' Visa hemlig editfält
    Public vCompID As String = "0"
    Public vCompName As String = "0"
    Public vCompDate As String = "0"
    Public vLagID As String = "0"
    Public vMaxShot As String = "0"
    Public vEventPerRelay As String = "0"
    Public vEventPerDay As String = "0"

    '10 00 ..09 00
    Public v1, v2, v3, v4, v5 As Integer

End Class
