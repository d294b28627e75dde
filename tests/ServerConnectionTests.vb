''' <summary>
''' Tests the window's ping loop, the old-event check and FileToSend against a local server started
''' by StartServer. Queue stores a file under the run folder and posts QUEUE_FILE, so the server
''' hands that file to the next ping for the location. Each window test waits for a result with
''' WaitFor, then stops the form's loops with EndLoops and the server before asserting. The
''' assertions expect NewOrionFolder to give a data folder with E100 files, as well as the files
''' each test adds.
''' </summary>
Public Class ServerConnectionTests

    ''' <summary>
    ''' Values are not URL-encoded, so names and paths must not contain '&amp;' or '='. An empty
    ''' strPath puts the file in the Orion folder, as list.txt below shows.
    ''' </summary>
    Private Sub Queue(nPort As Integer, strType As String, strName As String, arrContent() As Byte, Optional strPath As String = "")
        Dim strSource As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "run", strName)
        File.WriteAllBytes(strSource, arrContent)
        Dim sr As New SendRequest("action=QUEUE_FILE&location=" & strLocation & "&filetype=" & strType & "&filepath=" & strPath & "&filename=" & strName & "&source=" & strSource)
        sr.doRequest("http://127.0.0.1:" & nPort & "/")
    End Sub

    <Fact>
    Public Sub Ping_writes_the_queued_files_and_enables_check_old_events()
        Dim nPort As Integer
        ' The first argument is Comp0Edit for the ping answer. With 2, the queued Name.tmp is
        ' written as Name.MLD, while with 0 it is not written at all.
        Dim objServer As SkytteOnlineServer.Server = StartServer(2, nPort)
        Dim strOrion As String = NewOrionFolder(nPort)
        Queue(nPort, "A", "list.txt", Text.Encoding.ASCII.GetBytes("one" & vbLf & "two"))
        ' Type "X" carries bytes, including 254 and 255, which must come back unchanged.
        Queue(nPort, "X", "logo.bin", {0, 1, 254, 255})
        Queue(nPort, "X", "Name.tmp", {65, 66})
        ' Deleted first, so a file left by an earlier run cannot hide whether the queued file with
        ' filepath "..\..\" gets written outside the Orion folder.
        File.Delete(strOrion & "../../escape.txt")
        Queue(nPort, "A", "escape.txt", {65}, "..\..\")

        Dim objForm As New HeadForm
        Dim vThreads As New List(Of Integer)
        AddHandler objForm.TextBoxPingTime.TextChanged, Sub() vThreads.Add(Thread.CurrentThread.ManagedThreadId)
        ' The menu item is expected to become enabled only after a ping has been answered.
        WaitFor(Function() objForm.CheckOldEventsToolStripMenuItem.Enabled)
        EndLoops(objForm)
        objServer.Stop()
        ' The data folder shown is the Orion folder plus "data" and a separator.
        Assert.Equal({strOrion, strLocation, "http://127.0.0.1:" & nPort & "/", strOrion & "data" & Path.DirectorySeparatorChar},
                     {objForm.TextBoxMLLederPath.Text, objForm.TextBoxLocation.Text, objForm.TextBoxURL.Text, objForm.TextBoxDataPath.Text})
        Assert.True(objForm.CheckOldEventsToolStripMenuItem.Enabled)
        Assert.NotEqual("", objForm.TextBoxPingTime.Text)
        Assert.Equal("http://127.0.0.1:" & nPort & "/admin?location=" & strLocation, objForm.strAdminLink)
        Assert.Equal({"one", "two"}, File.ReadAllLines(strOrion & "list.txt"))
        Assert.Equal(New Byte() {0, 1, 254, 255}, File.ReadAllBytes(strOrion & "logo.bin"))
        Assert.Equal(New Byte() {65, 66}, File.ReadAllBytes(strOrion & "Name.MLD"))
        Assert.False(File.Exists(strOrion & "Name.tmp"))
        Assert.False(File.Exists(strOrion & "../../escape.txt"))
        Assert.Equal({Thread.CurrentThread.ManagedThreadId}, vThreads.Distinct)

        ' A link that is no web address is not started.
        Dim strProgram As String = strOrion & "link.sh"
        File.WriteAllText(strProgram, "#!/bin/sh" & vbLf & "touch " & strOrion & "started" & vbLf)
        Process.Start("chmod", "+x " & strProgram).WaitForExit()
        objForm.strAdminLink = strProgram
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(objForm.LinkLabel1, {New LinkLabelLinkClickedEventArgs(objForm.LinkLabel1.Links(0))})
        Thread.Sleep(1000)
        Assert.False(File.Exists(strOrion & "started"))
    End Sub

    <Fact>
    Public Sub Ping_with_Comp0Edit_0_writes_no_name_file()
        Dim nPort As Integer
        Dim objServer As SkytteOnlineServer.Server = StartServer(0, nPort)
        Dim strOrion As String = NewOrionFolder(nPort)
        Queue(nPort, "X", "Name.tmp", {65, 66})
        Dim objForm As New HeadForm
        WaitFor(Function() objForm.TextBoxPingTime.Text <> "")
        EndLoops(objForm)
        objServer.Stop()
        ' "n/a" would mean no ping was answered.
        Assert.NotEqual("n/a", objForm.TextBoxPingTime.Text)
        Assert.False(File.Exists(strOrion & "Name.tmp") Or File.Exists(strOrion & "Name.MLD"))
    End Sub

    ' E7 has over 1000 shot rows, so FileToSend posts them in two batches.
    <Fact>
    Public Sub Check_old_events_lists_what_the_server_lacks_and_uploads_it()
        Dim nPort As Integer
        Dim objServer As SkytteOnlineServer.Server = StartServer(0, nPort)
        Dim strData As String = NewOrionFolder(nPort) & "data" & Path.DirectorySeparatorChar
        File.WriteAllLines(strData & "E7_stl.csv", {"startnr;name"})
        File.WriteAllLines(strData & "E7.csv", Enumerable.Range(1, 1500).Select(Function(i) i & ";1;1;9"))
        MainWindow()
        Dim objForm As New CheckOldEventForm
        objForm.Show()
        ' A date that does not parse must give exactly one message box, and no list.
        objForm.TextBoxCheckFromDate.Text = "16.12.x"
        Assert.Equal(1, Answer(DialogResult.OK, AddressOf objForm.BtnCkeckFiles.PerformClick))
        objForm.TextBoxCheckFromDate.Text = Now.AddMonths(-1).ToString("yyyy-MM-dd")
        objForm.BtnCkeckFiles.PerformClick()
        ' Both E100 files and both E7 files are listed, sorted by name and all checked.
        Assert.Equal({"E100.csv", "E100_stl.csv", "E7.csv", "E7_stl.csv"}, objForm.ListViewFiles.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        Assert.True(objForm.ListViewFiles.Items.Cast(Of ListViewItem).All(Function(i) i.Checked))

        objForm.Button1.PerformClick()
        Assert.Equal("Ready : 4 files uploaded!", objForm.TextBoxStatus.Text)
        Assert.Equal(0, objForm.ListViewFiles.Items.Count)
        ' The server's date is the file's last write time, and all 1500 rows end up in one event,
        ' although they are posted in two batches.
        Assert.Contains("Event E7, SHOT_DATA, date " & File.GetLastWriteTime(strData & "E7.csv").ToString("yyyy-MM-dd HH:mm:ss") & ", 1500 rows", ServerHolds(nPort))

        objServer.Stop()
        ' Even with no server, get_files lists each file, putting the error text where its name
        ' would be.
        Dim objCheck As New CheckOldEvents(strData, strLocation, "http://127.0.0.1:" & nPort & "/", Now.AddMonths(-1), "")
        objCheck.get_files()
        Assert.Equal(4, objCheck.FileList.Count)
        Assert.All(objCheck.FileList, Sub(f) Assert.StartsWith("Error (server connection): ", f.FileName))
        objForm.Close()
    End Sub

    <Fact>
    Public Sub FileToSend_starts_again_from_row_0_after_a_failed_post()
        Dim nPort As Integer
        Dim objServer As SkytteOnlineServer.Server = StartServer(0, nPort)
        Dim strFile As String = NewOrionFolder(nPort) & "F.csv"
        ' The second row holds '&', '=' and '+', and it must reach the server intact.
        File.WriteAllLines(strFile, {"a", "b & c=d+e"})
        Dim objUpload As New FileToSend(strFile, "SHOT_DATA")
        ' The first check sees the file as changed, and the second does not while the file stays
        ' the same.
        Assert.True(objUpload.FileChanged())
        Assert.False(objUpload.FileChanged())
        objUpload.strPostHead = "action=SHOT_DATA&location=" & strLocation & "&date=2026-12-01&size=4&filename=F"
        objUpload.PopulateFileArray()
        objUpload.PostArray("NEW", "http://127.0.0.1:" & nPort & "/")
        ' nStartRow is the next row to post, which is 2 after both rows are sent.
        Assert.Equal("2", objUpload.nStartRow)
        Assert.Contains("  b & c=d+e" & Environment.NewLine, ServerHolds(nPort))

        objServer.Stop()
        ' After the failed post, nStartRow returns to 0 and the file counts as changed again, so
        ' the whole file is posted next time.
        objUpload.PostArray("ALL", "http://127.0.0.1:" & nPort & "/")
        Assert.Equal("0", objUpload.nStartRow)
        Assert.True(objUpload.FileChanged())
    End Sub
End Class
