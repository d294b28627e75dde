''' <summary>
''' Tests the shot upload path, from the converter's output through GALNEREL to the server, and the
''' main window that runs it on its own loops. Each test first prepares an Orion folder with
''' NewOrionFolder, whose data the assertions expect to hold 18 rows for competition 101, relay 1.
''' Tests that post start a server with StartServer, which hands back its port. ActiveRelay builds
''' the Globals shared by GetOrionData and send_param_list, and GetOrionData must run first, because
''' send_param_list returns before posting until rows are read. ServerHolds gives the server's
''' listing for the location, and the assertions match its "Event …, n rows" lines.
''' </summary>
Public Class LiveUploadTests

    ''' <summary>
    ''' Tests that never post pass port 1.
    ''' </summary>
    Private Function ActiveRelay(nPort As Integer) As Globals
        Dim vGlobals As New Globals
        vGlobals.TextBoxURL = "http://127.0.0.1:" & nPort & "/"
        vGlobals.TextBoxLocation = strLocation
        vGlobals.Offline = "0"
        vGlobals.vCompID = "101"
        vGlobals.vLagID = "1"
        Return vGlobals
    End Function

    <Fact>
    Public Sub GetOrionData_gives_the_active_relays_name_date_and_counts()
        NewOrionFolder(1)
        Dim vGlobals As Globals = ActiveRelay(1)
        Dim vGALNEREL As New GALNEREL
        vGALNEREL.GetOrionData(vGlobals)
        Assert.Equal({"Julskyttet", "2026-12-15"}, {vGlobals.vCompName, vGlobals.vCompDate})
        Assert.Equal({1, 3, 2, 18}, {vGlobals.v2, vGlobals.v3, vGlobals.v4, vGlobals.v5})
        Assert.StartsWith("101;Julskyttet;2026-12-15;1;1;1;1;", vGALNEREL.vtxtStdout)
        Assert.EndsWith(" ms", vGALNEREL.vTime)
    End Sub

    <Fact>
    Public Sub Send_param_list_posts_only_new_rows_and_again_after_a_reset_or_a_failure()
        Dim nPort As Integer
        Dim objServer As SkytteOnlineServer.Server = StartServer(0, nPort)
        Dim strOrion As String = NewOrionFolder(nPort)
        Dim vGlobals As Globals = ActiveRelay(nPort)
        Dim vGALNEREL As New GALNEREL
        vGALNEREL.GetOrionData(vGlobals)
        vGALNEREL.send_param_list(vGlobals)
        ' The first post sends all 18 rows, and vMaxShot becomes their count.
        Assert.Equal({"OK", "18"}, {vGlobals.TextBoxStatusDescription, vGlobals.vMaxShot})
        ' "-" shows whether a request was made: with no new rows, send_param_list returns before
        ' posting and leaves it.
        vGlobals.TextBoxStatusDescription = "-"
        vGALNEREL.send_param_list(vGlobals)
        Assert.Equal("-", vGlobals.TextBoxStatusDescription)

        ' The appended row differs in target, serie and shot, so it is the only row posted, and
        ' vMaxShot becomes 19.
        File.AppendAllText(strOrion & "orion_data.csv", "101;Julskyttet;2026-12-15;1;3;2;4;10" & vbLf)
        vGALNEREL.GetOrionData(vGlobals)
        vGALNEREL.send_param_list(vGlobals)
        Assert.Equal("19", vGlobals.vMaxShot)
        ' With vSent_arr cleared and maxshot "0", all 19 rows go again. The single copy expected
        ' below shows that the resend replaced the held rows instead of adding to them.
        vGALNEREL.vSent_arr = Nothing
        vGlobals.vMaxShot = "0"
        vGALNEREL.send_param_list(vGlobals)
        Assert.Contains("Event 101, SHOTS, relay 1, date 2026-12-15 00:00:00, 19 rows", ServerHolds(nPort))
        Assert.Equal(1, ServerHolds(nPort).Split(vbLf).Count(Function(l) l.Trim = "101;Julskyttet;2026-12-15;1;3;2;4;10"))

        ' With the server stopped, the post fails. The status holds the error text, and vMaxShot
        ' and vSent_arr keep their values.
        objServer.Stop()
        File.AppendAllText(strOrion & "orion_data.csv", "101;Julskyttet;2026-12-15;1;3;2;5;9" & vbLf)
        vGALNEREL.GetOrionData(vGlobals)
        vGALNEREL.send_param_list(vGlobals)
        Assert.NotEqual("OK", vGlobals.TextBoxStatusDescription)
        Assert.Equal("19", vGlobals.vMaxShot)
        ' The new server gets a new port, so the URL must be set again.
        objServer = StartServer(0, nPort)
        vGlobals.TextBoxURL = "http://127.0.0.1:" & nPort & "/"
        vGlobals.vEventPerRelay = "1"
        ' Only the 20th row was never sent, so it alone is posted, under the event name that gains
        ' "_1" once eventperrelay is "1".
        vGALNEREL.send_param_list(vGlobals)
        Assert.Equal("20", vGlobals.vMaxShot)
        Assert.Contains("Event 101_1, SHOTS, relay 1, date 2026-12-15 00:00:00, 1 rows", ServerHolds(nPort))
        objServer.Stop()
    End Sub

    <Fact>
    Public Sub Offline_posts_nothing()
        NewOrionFolder(1)
        Dim vGlobals As Globals = ActiveRelay(1)
        vGlobals.Offline = "1"
        Dim vGALNEREL As New GALNEREL
        vGALNEREL.GetOrionData(vGlobals)
        vGALNEREL.send_param_list(vGlobals)
        ' Offline "1" returns before any request, so the status stays Nothing.
        Assert.Null(vGlobals.TextBoxStatusDescription)
    End Sub

    <Fact>
    Public Sub Main_window_shows_the_upload_and_starts_over_when_event_per_relay_changes()
        Dim nPort As Integer
        Dim objServer As SkytteOnlineServer.Server = StartServer(0, nPort)
        NewOrionFolder(nPort)
        Dim objForm As New HeadForm
        Dim vThreads As New List(Of Integer)
        ' Records the thread of each change, and the assertion below expects all changes on the
        ' test's thread, although the form's loops run on threads t and tPing.
        AddHandler objForm.TextBox5.TextChanged, Sub() vThreads.Add(Thread.CurrentThread.ManagedThreadId)
        WaitFor(Function() objForm.TextBox5.Text = "18")
        Assert.Equal({"101", "Julskyttet", "2026-12-15", "1", "1", "3", "2", "18"}, {objForm.TextBoxComp.Text, objForm.TextBoxCompName.Text, objForm.TextBoxCompDate.Text,
                     objForm.TextBoxActive_id.Text, objForm.TextBox2.Text, objForm.TextBox3.Text, objForm.TextBox4.Text, objForm.TextBox5.Text})
        WaitFor(Function() objForm.vGlobals.vMaxShot = "18")
        Assert.Equal("OK", objForm.TextBoxStatusDescription.Text)
        Assert.Equal({Thread.CurrentThread.ManagedThreadId}, vThreads.Distinct)

        ' Checking the box must reset vMaxShot to "0" and write EventPerRelay=1 to the ini file,
        ' read back here with get_ini_values.
        objForm.CheckEventPerRelay.Checked = True
        EndLoops(objForm)
        objServer.Stop()
        Assert.Equal("0", objForm.vGlobals.vMaxShot)
        objForm.objParameters.get_ini_values()
        Assert.Equal("1", objForm.objParameters.strEventPerRelay)
    End Sub
    <Fact>
    Public Sub Export_writes_the_active_relays_file_and_says_so()
        Dim strOrion As String = NewOrionFolder(1)
        Dim objForm As HeadForm = MainWindow()
        objForm.Show()
        Assert.Equal(1, Answer(DialogResult.OK, AddressOf objForm.Button1.PerformClick))
        ' The export writes <id>_<relay>.csv into the data folder, with one line per row of the
        ' active relay.
        Assert.Equal(18, File.ReadAllLines(strOrion & "data" & Path.DirectorySeparatorChar & "101_1.csv").Length)

        ' The converter fails when the data folder is missing.
        Directory.Delete(strOrion & "data", True)
        Dim vTitles As New List(Of String)
        Assert.Equal(1, Answer(DialogResult.OK, AddressOf objForm.Button1.PerformClick, vTitles))
        Assert.Equal({"Export failed! Relay: 1"}, vTitles)
    End Sub

    <Fact>
    Public Sub Tray_menu_shows_hides_and_quits_only_after_yes()
        NewOrionFolder(1)
        Dim objForm As New HeadForm
        objForm.VisaToolStripMenuItem.PerformClick()
        Assert.True(objForm.Visible)
        objForm.Button_hide.PerformClick()
        Assert.False(objForm.Visible)
        ' Answering No keeps both loops alive, while Yes must end them within five seconds each
        ' and dispose the form.
        Answer(DialogResult.No, AddressOf objForm.AvslutaToolStripMenuItem.PerformClick)
        Assert.True(objForm.t.IsAlive And objForm.tPing.IsAlive)
        Assert.Equal(1, Answer(DialogResult.Yes, AddressOf objForm.AvslutaToolStripMenuItem.PerformClick))
        Assert.True(objForm.t.Join(5000) And objForm.tPing.Join(5000))
        Assert.True(objForm.IsDisposed)
    End Sub
End Class
