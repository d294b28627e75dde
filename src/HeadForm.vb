Imports System.IO
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports System.Threading


''' <summary>
''' Runs a tray window that, once built, drives two endless worker threads. One re-reads the
''' settings about every 10 seconds, fetches data through GALNEREL.GetOrionData and pushes it with
''' send_param_list. The other pings the server about every 30 seconds and writes any files the
''' reply carries. Settings come from an ini file through ParametersGALNEREL and are copied into
''' text boxes and into a Globals object that both threads and the UI handlers share. Several
''' handlers reset the same three values (loop counter, vMaxShot and vSent_arr) so the next pass
''' resends from the beginning, and Restart_t aborts and recreates both threads after a settings
''' change.
''' </summary>
Public Class HeadForm
    ''' <summary>
    ''' Settings source for the whole form; its string fields are refreshed by get_ini_values and
    ''' get_orion_ini, which both GetIniParams and the data loop call.
    ''' </summary>
    Public objParameters As New ParametersGALNEREL("SkytteOnline.ini")
    ''' <summary>
    ''' Data loop thread running BackgroundProcess; replaced by Restart_t and aborted on closing.
    ''' </summary>
    Public t As Thread
    ''' <summary>
    ''' Ping thread running Ping_Process; replaced and aborted the same way as t.
    ''' </summary>
    Public tPing As Thread
    ''' <summary>
    ''' Set to 0 on load and to 1 only when the user confirms exit from the menu.
    ''' </summary>
    Public form_close As Integer
    ''' <summary>
    ''' Filled by the ping thread from each successful reply, so it stays empty until the first ping
    ''' succeeds.
    ''' </summary>
    Public strAdminLink As String
    ''' <summary>
    ''' State shared between the UI thread and both worker threads: IDs, paths, counters and status
    ''' texts.
    ''' </summary>
    Public vGlobals As New Globals
    Dim vGALNEREL As New GALNEREL

    ''' <summary>
    ''' Hides the window whenever it loses focus, so it lives in the tray; a left click on the tray
    ''' icon or the show menu item brings it back.
    ''' </summary>
    Private Sub HeadForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Me.Hide()

    End Sub

    
    ''' <summary>
    ''' Hides the tray icon and aborts both threads; the empty Catch lets closing go on if an abort
    ''' throws, for example when a thread was never created.
    ''' </summary>
    Private Sub HeadForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            NotifyIcon1.Visible = False
            tPing.Abort()
            t.Abort()
        Catch

        End Try
    End Sub
    Private Sub HeadForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        form_close = 0


    End Sub

    Sub InitStartValues()

        ' The four counters start at 0 until the first loop pass copies vGlobals.v2 to v5 into
        ' them.
        TextBox2.Text = 0
        TextBox3.Text = 0
        TextBox4.Text = 0
        TextBox5.Text = 0

    End Sub

    ''' <summary>
    ''' Loads both settings sources, seeds vGlobals with the current competition and relay IDs and
    ''' shows the paths, location and server URL; the data loop later compares against these seeded
    ''' IDs to detect a change.
    ''' </summary>
    Sub GetIniParams()
        objParameters.get_ini_values()
        objParameters.get_orion_ini()

        vGlobals.vCompID = objParameters.strOrionStevneID
        vGlobals.vLagID = objParameters.strOrionLagNr

        TextBoxMLLederPath.Text = objParameters.strOrionPath
        TextBoxDataPath.Text = objParameters.strDataPath
        TextBoxStartlistPath.Text = objParameters.strStartlistPath
        TextBoxLocation.Text = objParameters.strLocation
        TextBoxURL.Text = objParameters.strURL

    End Sub
    ''' <summary>
    ''' Asks for the location GUID at most twice: a second prompt, prefilled with the first answer,
    ''' appears when the first is empty or not exactly 32 characters.
    ''' </summary>
    Sub getLocationGUID()
        Dim myMessage, myTitle, myDefault As String, myValue As Object

        ' Set prompt.
        myMessage = "Enter Location GUID (32 char.)"
        ' Set title.
        myTitle = "Enter Location GUID"
        ' Set default value.
        myDefault = ""
        ' Display message, title, and default value.
        myValue = InputBox(myMessage, myTitle, myDefault) 'includes cancel button
        ' InputBox returns an empty string on cancel, so cancel falls back to the default.
        If myValue Is "" Then myValue = myDefault
        If myValue = "" Or Not (myValue.ToString.Length = 32) Then
            myDefault = myValue

            myValue = InputBox(myMessage, myTitle, myDefault) 'includes cancel button
            If myValue Is "" Then myValue = myDefault
        End If
        If myValue.ToString.Length = 32 Then objParameters.set_ini_value("INI", "Location", myValue.ToString) ' A wrong GUID is asked for again at the next start
        ' The box shows the answer even when it was not saved, so the ping requests of this run
        ' still use it.
        TextBoxLocation.Text = myValue.ToString

    End Sub
    ''' <summary>
    ''' Snapshots TextBoxDatafile, reloads the settings through GetIniParams and reports True only
    ''' when the box's text differs afterwards; GetIniParams also rewrites the other setting boxes
    ''' and the vGlobals IDs as a side effect.
    ''' </summary>
    Function isDataFileChanged() As Boolean
        Dim vDatafile As String

        vDatafile = TextBoxDatafile.Text

        GetIniParams()

        If vDatafile = TextBoxDatafile.Text Then
            isDataFileChanged = False
        Else
            isDataFileChanged = True
        End If

    End Function
    ''' <summary>
    ''' Order matters: controls must exist before InitStartValues and GetIniParams fill them, the
    ''' GUID prompt must finish before the location is copied into vGlobals, and both threads start
    ''' only after vGlobals holds the settings.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        InitStartValues()

        GetIniParams()
        TextBoxVersion.Text = Application.ProductVersion

        ' "(none)" and an empty box both count as no location configured.
        If TextBoxLocation.Text = "(none)" Or TextBoxLocation.Text = "" Then
            getLocationGUID()
        End If

        vGlobals.TextBoxURL = TextBoxURL.Text
        vGlobals.TextBoxLocation = TextBoxLocation.Text
        vGlobals.TextBoxMLLederPath = TextBoxMLLederPath.Text
        vGlobals.Offline = objParameters.strOffline
        ' CInt throws if the trace level setting is not numeric, which would stop construction
        ' before any thread starts.
        vGlobals.Tracelevel = CInt(objParameters.strTraceLevel)

        CreateHandle() ' The loops set the window's controls through Invoke, which needs the handle
        tPing = New Thread(New ThreadStart(AddressOf Ping_Process))
        tPing.Start()
        t = New Thread(New ThreadStart(AddressOf BackgroundProcess))
        t.Start()

    End Sub
    ''' <summary>
    ''' Signature for the ThreadDone event; AreaDoneEventHandler is subscribed to it and writes the
    ''' passed text into TextBoxResponse.
    ''' </summary>
    Public Delegate Sub ThreadDoneEventHandler(ByVal strInfo As String) 'declare your delegate
    Public Event ThreadDone As ThreadDoneEventHandler 'declare your event

    ''' <summary>
    ''' Applies changed settings: reloads the ini values, refreshes the copies in vGlobals, then
    ''' recreates the ping thread and the data thread, resetting the send state before the new data
    ''' thread starts so its first pass resends from scratch.
    ''' </summary>
    Sub Restart_t()

        GetIniParams()
        vGlobals.TextBoxURL = TextBoxURL.Text
        vGlobals.TextBoxLocation = TextBoxLocation.Text
        vGlobals.TextBoxMLLederPath = TextBoxMLLederPath.Text

        tPing.Abort()
        tPing = New Thread(New ThreadStart(AddressOf Ping_Process))
        tPing.Start()

        t.Abort()
        vGlobals.vLoopCounter = 0
        vGlobals.vMaxShot = "0" 'Start from beginning
        vGALNEREL.vSent_arr = Nothing
        t = New Thread(New ThreadStart(AddressOf BackgroundProcess))
        t.Start()

    End Sub

    ''' <summary>
    ''' Endless data loop, one pass about every 10 seconds: reload settings, reset if needed, fetch
    ''' through GetOrionData, send through send_param_list, show the results, then count the pass.
    ''' </summary>
    Private Sub BackgroundProcess()

        Dim i As Integer = 0

        CheckForIllegalCrossThreadCalls = False
        Do While True

            ' CheckBox1 acts as a one-shot request for a full resend: the loop resets the send
            ' state and then unticks the box on the UI thread.
            If CheckBox1.Checked = True Then
                vGALNEREL.vSent_arr = Nothing
                vGlobals.vLoopCounter = 0
                vGlobals.vMaxShot = "0" 'Start from beginning
                Me.Invoke(New MethodInvoker(Sub() CheckBox1.Checked = False))
            End If
            objParameters.get_ini_values()
            objParameters.get_orion_ini()
            ' The IDs compared here are the ones stored on the previous pass, or by GetIniParams
            ' before the first pass, so a new competition or relay in the settings starts sending
            ' from the beginning.
            If vGlobals.vCompID <> objParameters.strOrionStevneID Or vGlobals.vLagID <> objParameters.strOrionLagNr Then ' Has the data file or the relay changed?
                vGlobals.vLoopCounter = 0
                vGlobals.vMaxShot = "0" 'Start from beginning
                vGALNEREL.vSent_arr = Nothing
            End If

            vGlobals.vCompID = objParameters.strOrionStevneID
            vGlobals.vLagID = objParameters.strOrionLagNr
            vGlobals.vEventPerRelay = objParameters.strEventPerRelay
            vGlobals.vEventPerDay = objParameters.strEventPerDay

            ' The window's controls are set on the window's own thread.
            Me.Invoke(New MethodInvoker(Sub()
                TextBoxComp.Text = vGlobals.vCompID
                TextBoxActive_id.Text = vGlobals.vLagID

                ' The loop only ever ticks these boxes; ticking one that was unticked raises its
                ' CheckedChanged handler, which writes the value back to the ini file and resets
                ' the send state.
                If objParameters.strEventPerRelay = "1" Then
                    CheckEventPerRelay.Checked = True
                End If
                If objParameters.strEventPerDay = "1" Then
                    CheckEventPerDay.Checked = True
                End If
            End Sub))

            ' GetOrionData runs on this worker thread with the shared vGlobals; only the display
            ' of the results goes through Invoke.
            vGALNEREL.GetOrionData(vGlobals)
            Me.Invoke(New MethodInvoker(Sub()
                TextBoxResponse.Text = Now() & ":" & vGALNEREL.vTime & " : " & vGALNEREL.vtxtStdout
                TextBoxCompName.Text = vGlobals.vCompName
                TextBoxCompDate.Text = vGlobals.vCompDate
            End Sub))

            ' Called after GetOrionData in the same pass and with the same vGlobals; the status
            ' text and v2 to v5 values read right after are whatever this pass left there.
            vGALNEREL.send_param_list(vGlobals)
            Me.Invoke(New MethodInvoker(Sub()
                TextBoxNow.Text = Now.ToString

                TextBoxStatusDescription.Text = vGlobals.TextBoxStatusDescription
                TextBox2.Text = vGlobals.v2
                TextBox3.Text = vGlobals.v3
                TextBox4.Text = vGlobals.v4
                TextBox5.Text = vGlobals.v5
            End Sub))

            ' Forces a periodic full resend: from 0 the counter reaches 30 after 30 passes, then
            ' restarts at 1, so later full resends come every 29 passes, about every 290 seconds
            ' plus the work time.
            vGlobals.vLoopCounter += 1 'If this loop should be 0 in a restartpoint
            If vGlobals.vLoopCounter >= 30 Then
                vGlobals.vLoopCounter = 1 'Start loop
                vGALNEREL.vSent_arr = Nothing
                vGlobals.vMaxShot = "0" 'Start from beginning
            End If

            i += 1
            ' Logs the local pass number, which, unlike vLoopCounter, is never reset while this
            ' thread lives.
            Log.WriteLine(i.ToString)

            Thread.Sleep(10000)
        Loop
    End Sub

    ''' <summary>
    ''' Endless ping loop, one pass about every 30 seconds: while orion.ini exists under the
    ''' configured path it pings the server, shows the time, copies start number and edit settings
    ''' into vGlobals, writes the files listed in the reply and refreshes the old-events menu item;
    ''' any exception is logged and the loop goes on.
    ''' </summary>
    Private Sub Ping_Process()

        Dim strMsg As String
        Dim vSendRequest As New SendRequest("action=PING&location=" & TextBoxLocation.Text)
        Dim objPingResponse As New PingResponse
        Dim objXMLSer As XmlSerializer = New XmlSerializer(objPingResponse.GetType)
        Dim f As FileObject
        Dim strContents As String
        ' Sent with every ping as start_list; it changes only when a Name.tmp file is written, so
        ' the server gets back the StartlistID that came with the last written Name.tmp.
        Dim start_list_id As Integer = 0
        Do While True

            Try
                Dim f1 As New FileInfo(Me.TextBoxStartlistPath.Text & "shooters.csv")
                Dim f2 As New FileInfo(TextBoxMLLederPath.Text & "orion.ini")

                ' Without orion.ini at the configured path no request is made and the ping time
                ' box shows n/a.
                If f2.Exists Then
                    vSendRequest.Set_request("action=PINGKTS&location=" & TextBoxLocation.Text & "&start_list=" & start_list_id.ToString & "&version=" & Application.ProductVersion)
                    vSendRequest.doRequest(TextBoxURL.Text)
                    If vSendRequest.isSendOK Then
                        ' The reply is XML deserialized into PingResponse; a malformed reply
                        ' throws and ends up in the log below.
                        objPingResponse = objXMLSer.Deserialize(New StringReader(vSendRequest.GetResponse))

                        strMsg = objPingResponse.PingTime
                        Me.Invoke(New MethodInvoker(Sub()
                            Me.TextBoxPingTime.Text = strMsg
                            Me.TextBoxPingTime.Text = Now.ToString
                        End Sub))
                        vGlobals.StartNrList = objPingResponse.StartNrList
                        vGlobals.Comp0Edit = objPingResponse.Comp0Edit

                        strAdminLink = objPingResponse.AdminLink 'link to website to administer location

                        If objPingResponse.FileList.Count > 0 Then

                            For i = 0 To objPingResponse.FileList.Count - 1
                                f = objPingResponse.FileList.Item(i)
                                ' Type B files go under the program's own folder and every other
                                ' type except C under the configured path; that folder is what the
                                ' path check compares against.
                                Dim strFolder As String = If(f.filetype = "B", System.AppDomain.CurrentDomain.BaseDirectory + "\", vGlobals.TextBoxMLLederPath)
                                If f.filetype <> "C" AndAlso Not is_in_folder(strFolder, strFolder + f.filepath + f.filename) Then Continue For ' Type C is written at its own path
                                ' Types A, B and C carry text in which each {lf} marker becomes a
                                ' line break; it is written with the system's default encoding,
                                ' replacing any existing file.
                                If f.filetype = "A" Then
                                    Using fsDefault As System.IO.FileStream = New System.IO.FileStream(vGlobals.TextBoxMLLederPath + f.filepath + f.filename, IO.FileMode.Create, IO.FileAccess.ReadWrite)
                                        Dim swDefault As New System.IO.StreamWriter(fsDefault, System.Text.Encoding.Default)
                                        strContents = f.filecontent.Replace("{lf}", Environment.NewLine)
                                        swDefault.Write(strContents)
                                        swDefault.Close()
                                        fsDefault.Close()
                                    End Using
                                ElseIf f.filetype = "B" Then
                                    Using fsDefault As System.IO.FileStream = New System.IO.FileStream(System.AppDomain.CurrentDomain.BaseDirectory + "\" + f.filepath + f.filename, IO.FileMode.Create, IO.FileAccess.ReadWrite)
                                        Dim swDefault As New System.IO.StreamWriter(fsDefault, System.Text.Encoding.Default)
                                        strContents = f.filecontent.Replace("{lf}", Environment.NewLine)
                                        swDefault.Write(strContents)
                                        swDefault.Close()
                                        fsDefault.Close()
                                    End Using
                                ElseIf f.filetype = "C" Then
                                    Using fsDefault As System.IO.FileStream = New System.IO.FileStream(f.filepath + f.filename, IO.FileMode.Create, IO.FileAccess.ReadWrite)
                                        Dim swDefault As New System.IO.StreamWriter(fsDefault, System.Text.Encoding.Default)
                                        strContents = f.filecontent.Replace("{lf}", Environment.NewLine)
                                        swDefault.Write(strContents)
                                        swDefault.Close()
                                        fsDefault.Close()
                                    End Using
                                ElseIf f.filename = "Name.tmp" Then
                                    Dim strHex As String
                                    If vGlobals.Comp0Edit > 0 Then
                                        start_list_id = objPingResponse.StartlistID
                                        Using binWriter As New IO.BinaryWriter(File.Open(vGlobals.TextBoxMLLederPath + f.filepath + f.filename, IO.FileMode.Create, IO.FileAccess.ReadWrite)) 'open wit read and write
                                            Dim j As Integer
                                            Dim byteValue As Byte
                                            ' Content is read as hex pairs, one byte per two
                                            ' characters, so four hex digits give two bytes.
                                            For j = 0 To (f.filecontent.Length() / 2) - 1
                                                strHex = f.filecontent.Substring(j * 2, 2)
                                                byteValue = Convert.ToInt32(strHex, 16)
                                                binWriter.Write(byteValue)
                                            Next
                                            binWriter.Close()
                                        End Using
                                    End If
                                    If vGlobals.Comp0Edit > 1 Then

                                        My.Computer.FileSystem.CopyFile(vGlobals.TextBoxMLLederPath + f.filepath + f.filename, vGlobals.TextBoxMLLederPath + f.filepath + "Name.MLD", True)
                                        My.Computer.FileSystem.DeleteFile(vGlobals.TextBoxMLLederPath + f.filepath + f.filename)
                                    End If
                                Else
                                    Dim strHex As String

                                    Using binWriter As New IO.BinaryWriter(File.Open(vGlobals.TextBoxMLLederPath + f.filepath + f.filename, IO.FileMode.Create, IO.FileAccess.ReadWrite)) 'open wit read and write
                                        Dim j As Integer
                                        Dim byteValue As Byte
                                        For j = 0 To (f.filecontent.Length() / 2) - 1
                                            strHex = f.filecontent.Substring(j * 2, 2)
                                            byteValue = Convert.ToInt32(strHex, 16)
                                            binWriter.Write(byteValue)
                                        Next
                                        binWriter.Close()
                                    End Using

                                End If
                            Next
                        End If
                        ' has_old_events reads the text boxes from this thread; only the menu item
                        ' change goes through Invoke.
                        Dim bOldEvents As Boolean = has_old_events()
                        Me.Invoke(New MethodInvoker(Sub() CheckOldEventsToolStripMenuItem.Enabled = bOldEvents))

                    End If
                Else
                    Me.Invoke(New MethodInvoker(Sub() Me.TextBoxPingTime.Text = "n/a"))
                End If
          
            Catch ex As Exception
                ' Errors are only logged; the next ping comes after the usual 30-second pause.
                Log.WriteLine("Err:" & ex.ToString)

            End Try

            Thread.Sleep(30000)
        Loop
    End Sub
    Private Sub HeadForm_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick


    End Sub
    ''' <summary>
    ''' Handles the form's own ThreadDone event by showing the passed text in the response box.
    ''' </summary>
    Sub AreaDoneEventHandler(ByVal strInfo As String) Handles Me.ThreadDone

        Me.TextBoxResponse.Text = strInfo
    End Sub

    Private Sub NotifyIcon1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseClick
        ' Only the left button restores and focuses the window.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.Show()
            Me.Activate()
        End If
    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
    End Sub

    ''' <summary>
    ''' Sets form_close to 1 before closing, so the close that follows follows a confirmed Yes.
    ''' </summary>
    Private Sub AvslutaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AvslutaToolStripMenuItem.Click
        If MsgBox("Vill du avsluta?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            form_close = 1
            Me.Close()
        End If

    End Sub

    Private Sub VisaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VisaToolStripMenuItem.Click
        Me.Show()
        Me.Activate()
    End Sub

    Private Sub Button_hide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_hide.Click
        Me.Hide()
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        IniForm.Show()
    End Sub


    Private Sub CheckOldEventsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckOldEventsToolStripMenuItem.Click
        CheckOldEventForm.Show()
    End Sub
    ''' <summary>
    ''' Looks for event files from roughly the last month: the cutoff is one month before now as
    ''' yyyy-MM-dd, and CheckOldEvents also gets the data path, location, server URL and current
    ''' data file. Returns True when at least one listed entry has bLoad set; entries are late
    ''' bound, so bLoad is looked up at run time.
    ''' </summary>
    Private Function has_old_events() As Boolean
        Dim strEventPath As String = TextBoxDataPath.Text
        Dim strLocationGUID As String = TextBoxLocation.Text
        Dim strServerURL As String = TextBoxURL.Text
        Dim dDate As DateTime = Now()
        Dim sDate As DateTime = dDate.AddMonths(-1)
        Dim num_files As Integer = 0
        Dim vEvent As New CheckOldEvents(strEventPath, strLocationGUID, strServerURL, sDate.ToString("yyyy-MM-dd"), Me.TextBoxDatafile.Text)

        vEvent.get_files()
        For Each f As Object In vEvent.FileList
            If f.bLoad Then
                num_files += 1
            End If
        Next

        If num_files > 0 Then
            has_old_events = True
        Else
            has_old_events = False
        End If

    End Function

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim objLink As Uri = Nothing
        ' The link comes from the server: only a web address is opened.
        If Uri.TryCreate(strAdminLink, UriKind.Absolute, objLink) AndAlso (objLink.Scheme = Uri.UriSchemeHttp Or objLink.Scheme = Uri.UriSchemeHttps) Then
            System.Diagnostics.Process.Start(objLink.AbsoluteUri)
        End If
    End Sub

    ' A path from the server stays inside the folder it is written to.
    Private Function is_in_folder(strFolder As String, strFile As String) As Boolean
        ' Both paths are normalised to the platform separator and to full form, and the folder
        ' gets exactly one trailing separator. For folder C:\data\ a file C:\data\..\x.txt
        ' resolves to C:\x.txt and is rejected, C:\data\sub\x.txt passes, and a sibling
        ' C:\data2\x.txt is rejected because of the added separator.
        Dim chSep As Char = Path.DirectorySeparatorChar
        Return Path.GetFullPath(strFile.Replace("\"c, chSep)).StartsWith(Path.GetFullPath(strFolder.Replace("\"c, chSep)).TrimEnd(chSep) & chSep)
    End Function

    ''' <summary>
    ''' Copies the response and status texts kept in vGlobals into their boxes; it touches controls,
    ''' so it has to run on the UI thread.
    ''' </summary>
    Private Sub set_log_box()

        Me.TextBoxResponse.Text = vGlobals.TextBoxResponse
        Me.TextBoxStatusDescription.Text = vGlobals.TextBoxStatusDescription

    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub

    ''' <summary>
    ''' Runs the export converter from the program folder for the current competition and relay and
    ''' reports the outcome in a message box. The -p argument joins four hex numbers from today's
    ''' date: month times day, year times two, month times three and day times four.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim year_s As Integer = Microsoft.VisualBasic.DateAndTime.Year(Now) 'Returns Integer
        Dim month As Integer = Microsoft.VisualBasic.DateAndTime.Month(Now)
        Dim day As Integer = Microsoft.VisualBasic.DateAndTime.Day(Now)
        Dim myPassword As String = Hex(month * day)
        myPassword = myPassword & Hex(year_s * 2)
        myPassword = myPassword & Hex(month * 3)
        myPassword = myPassword & Hex(day * 4)
        Dim myProcessInfo As New ProcessStartInfo(AppDomain.CurrentDomain.BaseDirectory & "\Rawa_conv.exe")
        myProcessInfo.Arguments = "-id:" + vGlobals.vCompID + " -lid:" + vGlobals.vLagID + " -skid:" + "0" + " -con:" + "N" + " -c:" + "Y" + " -p:" + myPassword
        myProcessInfo.UseShellExecute = False
        myProcessInfo.CreateNoWindow = True
        myProcessInfo.RedirectStandardOutput = True
        myProcessInfo.RedirectStandardError = True


        Dim myProcess As New Process
        myProcess.StartInfo = myProcessInfo
        myProcess.Start()
        Dim myStandardOutput As StreamReader = myProcess.StandardOutput
        Dim myStandardError As StreamReader = myProcess.StandardError
        Dim myStandardErrorTask As Task(Of String) = myStandardError.ReadToEndAsync ' read beside the output, so that neither pipe fills up
        Dim myStandardOutputResult As String = myStandardOutput.ReadToEnd
        Dim myStandardErrorResult As String = myStandardErrorTask.Result
        ' Waited for only after both streams are read to the end, so ExitCode is available.
        myProcess.WaitForExit()
        Dim myExitCode As Integer = myProcess.ExitCode
        myStandardOutput.Close()
        myStandardError.Close()
        myProcess.Close()
        ' Any text on standard error counts as failure even with exit code 0; the message then
        ' shows the error output followed by the normal output.
        If myExitCode <> 0 Or myStandardErrorResult <> "" Then
            MsgBox(myStandardErrorResult & myStandardOutputResult, MsgBoxStyle.Critical, "Export failed! Relay: " & vGlobals.vLagID)
            Return
        End If
        MsgBox("Export file saved! Relay: " & vGlobals.vLagID)
    End Sub

    ''' <summary>
    ''' Stores the choice in the ini file and in objParameters, then resets the send state so the
    ''' next pass resends everything under the new setting.
    ''' </summary>
    Private Sub CheckEventPerRelay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckEventPerRelay.CheckedChanged
        If CheckEventPerRelay.Checked = True Then
            objParameters.set_ini_value("INI", "EventPerRelay", "1")
            objParameters.strEventPerRelay = "1"
        Else
            objParameters.set_ini_value("INI", "EventPerRelay", "0")
            objParameters.strEventPerRelay = "0"
        End If
        vGlobals.vLoopCounter = 0
        vGlobals.vMaxShot = "0" 'Start from beginning
        vGALNEREL.vSent_arr = Nothing
    End Sub

    ''' <summary>
    ''' Same as the per-relay handler for the per-day setting; it also fires when the data loop
    ''' ticks the box from the ini value.
    ''' </summary>
    Private Sub CheckEventPerDay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckEventPerDay.CheckedChanged
        If CheckEventPerDay.Checked = True Then
            objParameters.set_ini_value("INI", "EventPerDay", "1")
            objParameters.strEventPerDay = "1"
        Else
            objParameters.set_ini_value("INI", "EventPerDay", "0")
            objParameters.strEventPerDay = "0"
        End If
        vGlobals.vLoopCounter = 0
        vGlobals.vMaxShot = "0" 'Start from beginning
        vGALNEREL.vSent_arr = Nothing
    End Sub

End Class
