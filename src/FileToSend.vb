' Reads a text file into an array of lines and posts them to a URL in batches, remembering in
' nStartRow where the next post resumes. Each batch is strPostHead followed by URL-encoded "&row="
' fields. FileChanged polls size and write time to decide when to re-read, so the usual order is
' FileChanged, PopulateFileArray, then PostArray. Any failed send resets nStartRow and the
' remembered file attributes, so the next poll reports a change and the whole file is sent again.
Imports System.IO

Public Class FileToSend
    ' Globals
    Public strFileName As String
    Public strType As String
    ''' <summary>
    ''' Held as strings and converted implicitly wherever they are used as numbers.
    ''' </summary>
    Public nStartRow, nRowsToPOST As String
    Public arrFileRows As Array
    Public nFileLength As Integer
    Public dFileLastWriteTime As Date
    Public strPost, strStatusDescription, strResponse, strPostHead, strInfo As String

    Public Sub New(Filename As String, Type As String)

        New_file(Filename, Type)

    End Sub
    Public Sub Set_filename(Filename As String)
        strFileName = Filename
    End Sub
    Public Sub New_file(Filename As String, Type As String)
        strFileName = Filename
        strType = Type
        nStartRow = 0
        nRowsToPOST = 1000
        nFileLength = 0
        ' This early placeholder time differs from any real write time, so the first FileChanged
        ' call returns True.
        dFileLastWriteTime = DateValue("1990-01-01")
    End Sub
    Public Sub PopulateFileArray()
        Dim sr As String = ""
        Try

            Dim fs As New FileStream(strFileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)

            Dim st As New StreamReader(fs, System.Text.Encoding.Default)
            sr = st.ReadToEnd
            st.Close()
            fs.Close()
        Catch ex As Exception
            HeadForm.TextBoxResponse.Text = "Err:" & ex.ToString & ":" & HeadForm.TextBoxResponse.Text
        End Try
        ' If reading failed, the result is one empty element (UBound 0), so PostArray sends
        ' nothing.
        arrFileRows = Split(sr, System.Environment.NewLine)
        Debug.Print("Antal rader 1: " & UBound(arrFileRows, 1) - 1)
    End Sub

    Public Sub PostArray(Type As String, URL As String)
        ' Post array of file rows
        ' ------------------------
        Dim i, PostCount As Integer
        If Type = "ALL" Then
            nStartRow = 0
        End If
        strPost = strPostHead
        ' The last element, which is the text after the final newline, is held back. For "a", "b",
        ' "c" (UBound 2), rows 0 and 1 are posted.
        For i = nStartRow To UBound(arrFileRows, 1) - 1
            PostCount += 1
            strPost = strPost & "&row=" & System.Web.HttpUtility.UrlEncode(arrFileRows(i), System.Text.Encoding.Default)
            ' Batches end at absolute multiples of nRowsToPOST. Resuming at row 1500 with 1000 per
            ' batch, the first post carries rows 1500 to 1999.
            If (i + 1) Mod nRowsToPOST = 0 Then
                Debug.Print("******  POST " & PostCount & "(" & i & ") : " & strPost)
                If Not sendPostData(strPost, URL) Then
                    nStartRow = 0
                    Return
                End If
                strPost = strPostHead
                PostCount = 0
            End If
        Next

        If PostCount > 0 Then
            Debug.Print("******  POST " & PostCount & "(" & i & ") : " & strPost)
            ' After a completed For loop, i holds UBound, one past the last posted row.
            strInfo = PostCount & " (" & i & ")"
            If Not sendPostData(strPost, URL) Then
                nStartRow = 0
                Return
            End If
        End If

        ' The next call resumes at the held-back last element, which will be a complete line once
        ' more text is appended.
        nStartRow = UBound(arrFileRows, 1)
    End Sub
    Private Function sendPostData(s As String, u As String) As Boolean
        ' Send POST data
        Dim sr As New SendRequest(s)
        sr.doRequest(u)
        strStatusDescription = sr.GetStatusDescription
        strResponse = sr.GetResponse()
        If sr.isSendOK Then
            Return True
        Else
            nFileLength = 0
            dFileLastWriteTime = DateValue("1990-01-01")
            Return False
        End If
    End Function
    Public Function FileChanged() As Boolean
        ' Check if file has changed compared with attributes sets to false
        Try
            Dim fi As New IO.FileInfo(strFileName)
            If Not fi.Exists Then Return False ' Not true if file has been overwritten.

            ' Detects growth in length or any change in write time, and stores both for the next
            ' comparison.
            If fi.Length > nFileLength Or fi.LastWriteTime <> dFileLastWriteTime Then
                nFileLength = fi.Length
                dFileLastWriteTime = fi.LastWriteTime
                Debug.Print("File changed : " & strFileName)
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try
    End Function
End Class
