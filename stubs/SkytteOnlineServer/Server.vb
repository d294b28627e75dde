' STAND-IN for the results server, which can't be had here. It listens on http://127.0.0.1:PORT/
' and keeps what it receives in memory. Command line: PORT [Comp0Edit].
' Actions (form posts): PINGKTS, QUEUE_FILE (the administrator's side), CHECK_OLD_EVENTS,
' START_LIST, SHOT_DATA and SHOTS; GET /admin?location=LOCATION lists what it holds.
Imports System.Net
Imports System.Threading
Imports System.Xml

Public Class Server

    Private Class QueuedFile
        Public Location, filetype, filepath, filename, filecontent As String
        Public StartlistID As Integer
    End Class

    ' Rows of one event and type (and relay, for SHOTS) of a location.
    Private Class Holding
        Public Location, EventName, Type, Relay As String
        Public EventDate As Date
        Public Rows As New List(Of String)
    End Class

    Private objListener As New HttpListener
    Private nPort, nComp0Edit, nLastStartlistID As Integer
    Private vQueue As New List(Of QueuedFile)
    Private vHoldings As New List(Of Holding)

    Public Sub New(Port As Integer, Comp0Edit As Integer)
        nPort = Port
        nComp0Edit = Comp0Edit
        objListener.Prefixes.Add("http://127.0.0.1:" & Port & "/")
    End Sub

    Public Shared Sub Main(args As String())
        Dim objServer As New Server(CInt(args(0)), If(args.Length > 1, CInt(args(1)), 0))
        objServer.Start()
        Console.WriteLine("Listening on http://127.0.0.1:" & args(0) & "/")
        Thread.Sleep(Timeout.Infinite)
    End Sub

    Public Sub Start()
        objListener.Start()
        Dim t As New Thread(AddressOf Serve)
        t.IsBackground = True
        t.Start()
    End Sub

    Public Sub [Stop]()
        objListener.Close()
    End Sub

    ' Each request is answered on a thread of its own, so a client that stops half-way holds up no other.
    Private Sub Serve()
        Do While objListener.IsListening
            Try
                Dim objContext As HttpListenerContext = objListener.GetContext()
                ThreadPool.QueueUserWorkItem(Sub() Reply(objContext))
            Catch
                Return
            End Try
        Loop
    End Sub

    Private Sub Reply(objContext As HttpListenerContext)
        Dim nStatus As Integer = 200
        Dim strAnswer As String
        Try
            If objContext.Request.HttpMethod = "GET" Then
                SyncLock vHoldings
                    strAnswer = Admin(objContext.Request.QueryString("location"))
                End SyncLock
            Else
                Using objReader As New StreamReader(objContext.Request.InputStream, Text.Encoding.Default)
                    Dim vForm As Dictionary(Of String, List(Of String)) = ReadForm(objReader.ReadToEnd)
                    SyncLock vHoldings
                        strAnswer = Answer(vForm)
                    End SyncLock
                End Using
            End If
        Catch ex As Exception
            nStatus = 400
            strAnswer = ex.Message
        End Try
        Try
            Dim arrData() As Byte = Text.Encoding.Default.GetBytes(strAnswer)
            objContext.Response.StatusCode = nStatus
            objContext.Response.ContentType = "text/plain"
            objContext.Response.OutputStream.Write(arrData, 0, arrData.Length)
            objContext.Response.Close()
        Catch
        End Try
    End Sub

    ' Each key keeps its values in order; "row" comes many times.
    Private Function ReadForm(strBody As String) As Dictionary(Of String, List(Of String))
        Dim vForm As New Dictionary(Of String, List(Of String))
        For Each strPair As String In strBody.Split("&"c)
            Dim strKey As String = WebUtility.UrlDecode(strPair.Split("="c)(0))
            If Not vForm.ContainsKey(strKey) Then vForm(strKey) = New List(Of String)
            vForm(strKey).Add(If(strPair.Contains("="), WebUtility.UrlDecode(strPair.Substring(strPair.IndexOf("=") + 1)), ""))
        Next
        Return vForm
    End Function

    Private Function Answer(vForm As Dictionary(Of String, List(Of String))) As String
        Dim strLocation As String = vForm("location")(0)
        Select Case vForm("action")(0)
            Case "PINGKTS"
                Return Ping(strLocation, CInt(vForm("start_list")(0)))
            Case "QUEUE_FILE"
                Dim objFile As New QueuedFile With {.Location = strLocation, .filetype = vForm("filetype")(0), .filepath = vForm("filepath")(0), .filename = vForm("filename")(0)}
                If "ABC".Contains(objFile.filetype) And objFile.filetype.Length = 1 Then
                    objFile.filecontent = File.ReadAllText(vForm("source")(0), Text.Encoding.Default).Replace(vbCrLf, "{lf}").Replace(vbLf, "{lf}")
                Else
                    objFile.filecontent = BitConverter.ToString(File.ReadAllBytes(vForm("source")(0))).Replace("-", "")
                End If
                If objFile.filename = "Name.tmp" Then
                    nLastStartlistID += 1
                    objFile.StartlistID = nLastStartlistID
                End If
                vQueue.Add(objFile)
                Return "OK"
            Case "CHECK_OLD_EVENTS"
                Dim objUpload As Holding = Find(strLocation, vForm("filename")(0), vForm("type")(0), "")
                If objUpload Is Nothing OrElse objUpload.EventDate <> ToDate(vForm("date")(0)) Then Return "LOAD"
                Return "OK"
            Case "START_LIST", "SHOT_DATA"
                Dim objHolding As Holding = Hold(strLocation, vForm("filename")(0), vForm("action")(0), "")
                If objHolding.EventDate <> ToDate(vForm("date")(0)) Then objHolding.Rows.Clear()
                objHolding.EventDate = ToDate(vForm("date")(0))
                If vForm.ContainsKey("row") Then objHolding.Rows.AddRange(vForm("row"))
                Return "OK " & objHolding.Rows.Count
            Case "SHOTS"
                Dim strEvent As String = vForm("id")(0)
                If vForm("eventperrelay")(0) = "1" Then strEvent &= "_" & vForm("lid")(0)
                If vForm("eventperday")(0) = "1" Then strEvent &= "_" & Today.ToString("yyyy-MM-dd")
                Dim objHolding As Holding = Hold(strLocation, strEvent, "SHOTS", vForm("lid")(0))
                If vForm("maxshot")(0) = "0" Then objHolding.Rows.Clear()
                objHolding.EventDate = ToDate(vForm("date")(0))
                If vForm.ContainsKey("row") Then objHolding.Rows.AddRange(vForm("row"))
                Return "OK " & vHoldings.Where(Function(h) h.Location = strLocation And h.EventName = strEvent And h.Type = "SHOTS").Sum(Function(h) h.Rows.Count)
        End Select
        Throw New ArgumentException("Unknown action")
    End Function

    ' Hands out the files queued for the location once; a queued Name.tmp stays until a ping
    ' reports its StartlistID as start_list.
    Private Function Ping(strLocation As String, nStartList As Integer) As String
        vQueue.RemoveAll(Function(f) f.Location = strLocation And f.filename = "Name.tmp" And f.StartlistID = nStartList)
        Dim vFiles As List(Of QueuedFile) = vQueue.Where(Function(f) f.Location = strLocation).ToList
        vQueue.RemoveAll(Function(f) f.Location = strLocation And f.filename <> "Name.tmp")
        Dim objText As New StringWriter
        Using objXml As XmlWriter = XmlWriter.Create(objText)
            objXml.WriteStartElement("PingResponse")
            objXml.WriteElementString("PingTime", Now.ToString("yyyy-MM-dd HH:mm:ss"))
            objXml.WriteElementString("AdminLink", "http://127.0.0.1:" & nPort & "/admin?location=" & strLocation)
            objXml.WriteElementString("Comp0Edit", nComp0Edit.ToString)
            objXml.WriteElementString("StartlistID", vFiles.Select(Function(f) f.StartlistID).DefaultIfEmpty(0).Max.ToString)
            objXml.WriteElementString("StartNrList", "")
            objXml.WriteStartElement("FileList")
            For Each objFile As QueuedFile In vFiles
                objXml.WriteStartElement("FileObject")
                objXml.WriteElementString("filetype", objFile.filetype)
                objXml.WriteElementString("filepath", objFile.filepath)
                objXml.WriteElementString("filename", objFile.filename)
                objXml.WriteElementString("filecontent", objFile.filecontent)
                objXml.WriteEndElement()
            Next
            objXml.WriteEndElement()
            objXml.WriteEndElement()
        End Using
        Return objText.ToString
    End Function

    Private Function Find(strLocation As String, strEvent As String, strType As String, strRelay As String) As Holding
        Return vHoldings.FirstOrDefault(Function(h) h.Location = strLocation And h.EventName = strEvent And h.Type = strType And h.Relay = strRelay)
    End Function

    Private Function Hold(strLocation As String, strEvent As String, strType As String, strRelay As String) As Holding
        If Find(strLocation, strEvent, strType, strRelay) Is Nothing Then vHoldings.Add(New Holding With {.Location = strLocation, .EventName = strEvent, .Type = strType, .Relay = strRelay})
        Return Find(strLocation, strEvent, strType, strRelay)
    End Function

    Private Function ToDate(strDate As String) As Date
        Dim dDate As Date
        Date.TryParse(strDate, dDate)
        Return dDate
    End Function

    Private Function Admin(strLocation As String) As String
        Dim objText As New StringWriter
        objText.WriteLine("Location " & strLocation)
        For Each objHolding As Holding In vHoldings.Where(Function(h) h.Location = strLocation)
            objText.WriteLine()
            objText.WriteLine("Event " & objHolding.EventName & ", " & objHolding.Type & If(objHolding.Relay = "", "", ", relay " & objHolding.Relay) & ", date " & objHolding.EventDate.ToString("yyyy-MM-dd HH:mm:ss") & ", " & objHolding.Rows.Count & " rows")
            For Each strRow As String In objHolding.Rows
                objText.WriteLine("  " & strRow)
            Next
        Next
        Return objText.ToString
    End Function
End Class
