''' <summary>
''' Lists data files from a chosen start date, lets the user tick them, and posts each ticked file
''' to a server. The Load handler sets up the list and a default date. check_files builds a
''' CheckOldEvents from HeadForm's path, location, URL and data-file fields, then fills the list.
''' Button1 sends each ticked row through send_file and then runs check_files again to refresh the
''' list. Each row's hidden columns hold the date, type and size that send_file puts into the post
''' header.
''' </summary>
Public Class CheckOldEventForm


    Private Sub CheckOldEventForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ListViewFiles.View = View.Details
        ListViewFiles.LabelEdit = True
        ListViewFiles.AllowColumnReorder = True
        ListViewFiles.CheckBoxes = True
        ListViewFiles.FullRowSelect = True
        ListViewFiles.GridLines = True
        ListViewFiles.Sorting = SortOrder.Ascending

        ListViewFiles.Columns.Add("Filename", 250, HorizontalAlignment.Left)
        ' A width of -2 sizes the column to fit its header.
        ListViewFiles.Columns.Add("Date", -2, HorizontalAlignment.Left)
        ' The Type and FileSize columns have zero width, so they are hidden, but send_file still
        ' reads their values.
        ListViewFiles.Columns.Add("Type", 0, HorizontalAlignment.Left)
        ListViewFiles.Columns.Add("FileSize", 0, HorizontalAlignment.Left)
        ' The default start date is one month back. The yyyy-MM-dd form is one that IsDate and
        ' CDate accept.
        TextBoxCheckFromDate.Text = Now.AddMonths(-1).ToString("yyyy-MM-dd")

    End Sub

    Private Sub BtnCkeckFiles_Click(sender As System.Object, e As System.EventArgs) Handles BtnCkeckFiles.Click
        TextBoxStatus.Text = "Checking files"
        check_files()
        If ListViewFiles.Items.Count = 0 Then
            TextBoxStatus.Text = "No files to upload!"
            ' check_files re-enables Button1 after a check, so it is disabled again here when
            ' nothing is listed.
            Button1.Enabled = False
        Else
            TextBoxStatus.Text = " "
        End If
    End Sub
    Private Sub check_files()

        ' The date box can be edited: a text that CDate can't read is refused.
        If Not IsDate(TextBoxCheckFromDate.Text) Then
            MsgBox("Wrong date: " & TextBoxCheckFromDate.Text)
            Return
        End If
        Dim checkoldevents As CheckOldEvents = New CheckOldEvents(HeadForm.TextBoxDataPath.Text, HeadForm.TextBoxLocation.Text, HeadForm.TextBoxURL.Text, CDate(TextBoxCheckFromDate.Text), HeadForm.TextBoxDatafile.Text)
        ' Both buttons stay disabled while get_files scans. A bad date returns before this, so the
        ' buttons keep their state.
        Button1.Enabled = False
        Button2.Enabled = False
        checkoldevents.get_files()
        ListViewFiles.Items.Clear()
        ' objFile is untyped, so its members are looked up at run time.
        Dim objFile
        For Each objFile In checkoldevents.FileList
            Debug.Print(objFile.FileName & " : " & objFile.FileDate & " : " & objFile.FileType & " : " & objFile.bLoad.ToString)
            ' A file is listed if it is marked for loading, if view-all is ticked, or if its name
            ' starts with "Error". Only files marked for loading start ticked.
            If (objFile.bLoad Or CheckBoxViewAll.Checked Or objFile.FileName.ToString.StartsWith("Error")) Then
                add_item(objFile.FileName, objFile.FileDate, objFile.bLoad.ToString, objFile.FileType, objFile.FileSize)
            End If
        Next
        Button1.Enabled = True
        Button2.Enabled = True

    End Sub

    Private Sub add_item(strFilename As String, strDate As String, bChecked As Boolean, strType As String, FileSize As Long)
        Dim new_item As New ListViewItem(strFilename, 0)
        ' bChecked arrives as the text "True" or "False" from bLoad.ToString and is converted back
        ' to Boolean.
        new_item.Checked = bChecked
        new_item.SubItems.Add(strDate)
        new_item.SubItems.Add(strType)
        new_item.SubItems.Add(FileSize)
        ListViewFiles.Items.Add(new_item)

    End Sub
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim LVitem As ListViewItem
        Dim iUploaded = 0

        For Each LVitem In ListViewFiles.Items
            If LVitem.Checked Then
                ' The count includes every ticked row sent, whatever the server replies.
                iUploaded = iUploaded + 1
                TextBoxStatus.Text = "Sending --> " & LVitem.Text
                send_file(LVitem.Text, LVitem.SubItems.Item(1).Text, LVitem.SubItems.Item(2).Text, LVitem.SubItems.Item(3).Text)
            End If
        Next
        ' Refreshing the list shows the state after the upload. The status line set below then
        ' replaces the last server response.
        check_files()
        TextBoxStatus.Text = "Ready : " & iUploaded.ToString & " files uploaded!"

    End Sub
    Private Sub send_file(FileName As String, FileDate As String, FileType As String, FileSize As String)

        Dim strail As String
        Dim Upload As FileToSend

        ' The data path text and the file name are joined with nothing between them, so the path
        ' text must end with a separator.
        Upload = New FileToSend(HeadForm.TextBoxDataPath.Text & FileName, FileType)
        ' For example, "x_stl.csv" becomes "x" and "y.csv" becomes "y". Removing ".csv" first
        ' would leave "x_stl".
        strail = FileName.Replace("_stl.csv", "").Replace(".csv", "")

        Upload.PopulateFileArray()
        Upload.strPostHead = "action=" & FileType & "&location=" & HeadForm.TextBoxLocation.Text & "&date=" & FileDate & "&size=" & FileSize & "&filename=" & strail

        Upload.PostArray("NEW", HeadForm.TextBoxURL.Text)
        TextBoxStatus.Text = Upload.strResponse

    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
