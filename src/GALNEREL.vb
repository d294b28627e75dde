Imports System.IO

''' <summary>
''' Gets the active relay's rows from the scoring program through its converter Rawa_conv.exe and
''' posts the rows not sent yet to the results server.
''' </summary>
Public Class GALNEREL
    ''' <summary>
    ''' Rows of the last post the server answered with 200. send_param_list skips every current row
    ''' found here, and replaces the array with vRows_arr after each such post. Set to Nothing, it
    ''' makes the next call post all rows again.
    ''' </summary>
    Public vSent_arr() As String
    ''' <summary>
    ''' Holds only output lines with at least eight ';' fields. It stays Nothing until GetOrionData
    ''' has run, and send_param_list returns at once while it is Nothing.
    ''' </summary>
    Private vRows_arr() As String
    Public vtxtStdout As String
    Public vTime As String

    ''' <summary>
    ''' Row layout of the converter: id;name;date;relay;target;serie;shot;value
    ''' </summary>
    Public Sub GetOrionData(vGlobals As Globals)
        ' Built from today's month, day and year in hex, so the value passed as -p: differs from
        ' day to day.
        Dim myPassword As String = Hex(Now.Month * Now.Day) & Hex(Now.Year * 2) & Hex(Now.Month * 3) & Hex(Now.Day * 4)
        Dim myWatch As Stopwatch = Stopwatch.StartNew()
        Dim myProcessInfo As New ProcessStartInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Rawa_conv.exe"))
        myProcessInfo.Arguments = "-id:" & vGlobals.vCompID & " -lid:" & vGlobals.vLagID & " -skid:0 -con:Y -c:N -p:" & myPassword
        myProcessInfo.UseShellExecute = False
        myProcessInfo.CreateNoWindow = True
        myProcessInfo.RedirectStandardOutput = True
        Try
            Using myProcess As Process = Process.Start(myProcessInfo)
                ' The output is read to its end before WaitForExit, so the converter cannot stall
                ' on a full output pipe while this side waits.
                vtxtStdout = myProcess.StandardOutput.ReadToEnd
                myProcess.WaitForExit()
            End Using
        Catch ex As Exception
            ' The error text then goes through the same parsing below. Its lines become rows only
            ' if they have eight ';' fields.
            vtxtStdout = "Err:" & ex.Message
        End Try
        ' Measured whether the start succeeded or failed.
        vTime = myWatch.ElapsedMilliseconds & " ms"

        Dim vRows As New List(Of String)
        Dim vRelays, vTargets, vSeries As New List(Of String)
        ' Both line endings are accepted, and blank lines are dropped.
        For Each strRow As String In vtxtStdout.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim arrFields() As String = strRow.Split(";"c)
            If arrFields.Length < 8 Then Continue For
            vRows.Add(strRow)
            ' Each valid row overwrites the name and date, so the last row's values remain. With
            ' no valid row, vGlobals keeps its earlier values.
            vGlobals.vCompName = arrFields(1)
            vGlobals.vCompDate = arrFields(2)
            If Not vRelays.Contains(arrFields(3)) Then vRelays.Add(arrFields(3))
            If Not vTargets.Contains(arrFields(4)) Then vTargets.Add(arrFields(4))
            If Not vSeries.Contains(arrFields(5)) Then vSeries.Add(arrFields(5))
        Next
        vRows_arr = vRows.ToArray
        ' Counts of distinct relays, targets and series, then all rows. For the tests' data, this
        ' gives 1, 3, 2 and 18.
        vGlobals.v2 = vRelays.Count
        vGlobals.v3 = vTargets.Count
        vGlobals.v4 = vSeries.Count
        vGlobals.v5 = vRows.Count
    End Sub

    ''' <summary>
    ''' Posts the rows that vSent_arr does not hold yet; vSent_arr and vMaxShot change only after
    ''' a successful post.
    ''' </summary>
    Public Sub send_param_list(vGlobals As Globals)
        Dim strPost As String
        Dim nNewRows As Integer = 0
        If vGlobals.Offline = "1" Or vRows_arr Is Nothing Then Return
        ' maxshot carries the row count of the last successful post, which is "0" before any post
        ' or after a reset.
        strPost = "action=SHOTS&location=" & vGlobals.TextBoxLocation & "&id=" & vGlobals.vCompID & "&lid=" & vGlobals.vLagID & "&name=" & System.Web.HttpUtility.UrlEncode(vGlobals.vCompName, System.Text.Encoding.Default) & "&date=" & vGlobals.vCompDate & "&eventperrelay=" & vGlobals.vEventPerRelay & "&eventperday=" & vGlobals.vEventPerDay & "&maxshot=" & vGlobals.vMaxShot
        For Each strRow As String In vRows_arr
            ' A row is new when no equal string was sent. Example: after 18 rows are sent and one
            ' line is appended, only that 19th row is posted.
            If vSent_arr Is Nothing OrElse Array.IndexOf(vSent_arr, strRow) < 0 Then
                strPost = strPost & "&row=" & System.Web.HttpUtility.UrlEncode(strRow, System.Text.Encoding.Default)
                nNewRows += 1
            End If
        Next
        ' When nothing is new, no request is made and TextBoxStatusDescription keeps its earlier
        ' value.
        If nNewRows = 0 Then Return

        Dim sr As New SendRequest(strPost)
        sr.doRequest(vGlobals.TextBoxURL)
        vGlobals.TextBoxStatusDescription = sr.GetStatusDescription
        If sr.isSendOK Then
            ' After a failed post, neither value changes, so the next call posts the same rows
            ' again together with any newer ones.
            vSent_arr = vRows_arr
            vGlobals.vMaxShot = vRows_arr.Length.ToString
        End If
    End Sub
End Class
