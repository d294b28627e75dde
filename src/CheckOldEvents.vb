' Scans a folder for start-list files named "*_stl.csv", oldest write time first, and asks a
' server about every event except the current one. get_files drives the scan, ProcessFile filters
' each start list and its companion shot-data file by date, and Check sends one CHECK_OLD_EVENTS
' request per file and records the answer. Results build up in the shared FileList and the count
' in nCheckedFiles, and nothing here clears either. So repeated get_files calls on one instance
' append to earlier results.
Imports System.IO

Public Class CheckOldEvents
    ''' <summary>
    ''' strFolder must end with a path separator, because file names are appended to it directly.
    ''' </summary>
    Public strFolder, strLocation, strURL, strCurrenFileName As String
    Public dStartDate As Date
    Public Structure objFile
        Public FileName As String
        Public FileDate As Date
        Public FileType As String
        Public FileSize As Long
        Public bLoad As Boolean
    End Structure
    Public nCheckedFiles As Integer
    Public FileList As New List(Of objFile)
    Public Sub New(Folder As String, Location As String, URL As String, StartDate As Date, CurrenFileName As String)
        strFolder = Folder
        dStartDate = StartDate
        strLocation = Location
        strURL = URL
        strCurrenFileName = CurrenFileName
        nCheckedFiles = 0
    End Sub
    Public Sub get_files()
        Dim infoReader As IO.FileInfo
        Dim dirPath As String = strFolder
        Dim allFiles As New List(Of IO.FileInfo)
        Try
            allFiles.AddRange(New IO.DirectoryInfo(dirPath).GetFiles("*_stl.csv"))
            ' Ascending comparison, so files are processed and added to FileList from oldest to
            ' newest.
            allFiles.Sort(AddressOf SortByLastWriteTime)
            For Each infoReader In allFiles
                ProcessFile(infoReader)
            Next
        Catch ex As Exception
            ' Listed as an error entry, like a failed server request.
            Dim objFile As New objFile
            ' Only FileName is set, so the other fields keep their default values and bLoad stays
            ' False.
            objFile.FileName = "Error (" & ex.Message & "): " & strFolder
            FileList.Add(objFile)
        End Try
    End Sub
    Private Function SortByLastWriteTime(ByVal x As FileInfo, ByVal y As FileInfo) As Integer
        Return x.LastWriteTime.CompareTo(y.LastWriteTime)
    End Function
    Private Sub ProcessFile(ByVal fi As FileInfo)
        Dim fiShot As FileInfo
        ' The shot-data file is the start-list name with "_stl" removed, e.g. "E1_stl.csv" gives
        ' "E1.csv". A missing file reports a write time in 1601, so it fails the date test below.
        fiShot = New FileInfo(strFolder & fi.Name.Replace("_stl", ""))
        Dim EventName As String
        EventName = fi.Name.Replace("_stl.csv", "")
        ' The event currently in use is skipped entirely and is not counted.
        If Not EventName = strCurrenFileName Then
            ' Strictly later: with dStartDate at midnight on a given day, a file written that same
            ' day has an equal date and is skipped.
            If fi.LastWriteTime.Date > dStartDate Then
                Check(EventName, fi.LastWriteTime, "START_LIST", fi.Name, fi.Length)
                nCheckedFiles += 1
            End If
            If fiShot.LastWriteTime.Date > dStartDate Then
                Check(EventName, fiShot.LastWriteTime, "SHOT_DATA", fiShot.Name, fiShot.Length)
                nCheckedFiles += 1
            End If
        Else
            Debug.Print(" CURRENT" & EventName)
        End If
    End Sub
    Private Sub Check(EventName As String, FileDate As Date, FileType As String, FileName As String, FileSize As Long)

        Dim sr As New SendRequest("action=CHECK_OLD_EVENTS&location=" & strLocation & "&filename=" & EventName & "&date=" & FileDate.ToString("yyyy-MM-dd HH:mm:ss") & "&type=" & FileType)
        Dim Response As String
        sr.doRequest(strURL)
        If sr.isSendOK Then
            Response = sr.GetResponse
            Debug.Print(sr.GetResponse & " : " & EventName & " : " & FileType)
            Dim objFile As New objFile
            ' Any response containing "LOAD" anywhere marks the file for loading, and every other
            ' reply means False.
            If Response.Contains("LOAD") Then
                objFile.bLoad = True
            Else
                objFile.bLoad = False
            End If
            objFile.FileName = FileName
            objFile.FileDate = FileDate
            objFile.FileType = FileType
            objFile.FileSize = FileSize
            FileList.Add(objFile)
        Else
            ' A failed request still keeps the date, type and size, but the name carries an error
            ' prefix.
            Dim objFile As New objFile
            objFile.bLoad = False
            objFile.FileName = "Error (server connection): " & FileName
            objFile.FileDate = FileDate
            objFile.FileType = FileType
            objFile.FileSize = FileSize
            FileList.Add(objFile)
        End If
    End Sub


End Class
