''' <summary>
''' A settings dialog that loads five values from HeadForm's text boxes, lets the user edit them or
''' pick paths with file and folder browsers, and on OK writes them to the "INI" section through
''' HeadForm.objParameters, copies them back into HeadForm and calls HeadForm.Restart_t. Cancel
''' closes without writing anything.
''' </summary>
Public Class IniForm


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Rejects any location whose length is not exactly 32 characters, before anything is
        ' written, so a failed check leaves the stored settings and HeadForm unchanged.
        If (TextBoxLocation.Text = "") Or (TextBoxLocation.Text.Length <> 32) Then
            MsgBox("Missing/Wrong - Location GUID")
            Return
        End If

        HeadForm.objParameters.set_ini_value("INI", "OrionINI", Me.TextBoxIniFile.Text)
        HeadForm.objParameters.set_ini_value("INI", "Path_datafiles", Me.TextBoxDataPath.Text)
        HeadForm.objParameters.set_ini_value("INI", "Path_startlist", Me.TextBoxStartlistPath.Text)
        HeadForm.objParameters.set_ini_value("INI", "Location", Me.TextBoxLocation.Text)
        HeadForm.objParameters.set_ini_value("INI", "Upload_URL", Me.TextBoxURL.Text)
        ' The INI folder is stored under the OrionINI key but shown in HeadForm's
        ' TextBoxMLLederPath.
        HeadForm.TextBoxMLLederPath.Text = Me.TextBoxIniFile.Text
        HeadForm.TextBoxDataPath.Text = Me.TextBoxDataPath.Text
        HeadForm.TextBoxStartlistPath.Text = Me.TextBoxStartlistPath.Text
        HeadForm.TextBoxLocation.Text = Me.TextBoxLocation.Text
        HeadForm.TextBoxURL.Text = Me.TextBoxURL.Text
        ' Restart_t runs only after both the stored settings and HeadForm's fields hold the new
        ' values.
        HeadForm.Restart_t()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BtnSiusIniFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSiusIniFile.Click
        Dim ReturnValue As Integer
        OpenFD.FileName = ""
        OpenFD.Filter = "Orion INI|orion.ini"
        OpenFD.InitialDirectory = "C:\Orion2\"
        If Not OpenFD.CheckPathExists Then
            OpenFD.InitialDirectory = "c:\"
        End If
        ReturnValue = OpenFD.ShowDialog()
        If ReturnValue = DialogResult.OK Then
            ' Removes the file name case-insensitively, keeping only the folder with its trailing
            ' separator, e.g. C:\Orion2\Orion.INI becomes C:\Orion2\.
            TextBoxIniFile.Text = Replace(OpenFD.FileName, "orion.ini", "", , , CompareMethod.Text)
        End If
    End Sub

    Private Sub BtnDataPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDataPath.Click
        Dim result As DialogResult
        OpenFolder.Description = "Select the Folder"
        OpenFolder.ShowNewFolderButton = False
        result = OpenFolder.ShowDialog()
        If result = DialogResult.OK Then
            ' Appends a separator, e.g. D:\Data becomes D:\Data\, unlike the start-list path,
            ' which is kept as selected.
            TextBoxDataPath.Text = OpenFolder.SelectedPath & IO.Path.DirectorySeparatorChar
        End If
    End Sub

    Private Sub BtnStartListPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStartListPath.Click
        Dim result As DialogResult
        OpenFolder.Description = "Select the Folder"
        OpenFolder.ShowNewFolderButton = False
        result = OpenFolder.ShowDialog()
        If result = DialogResult.OK Then
            TextBoxStartlistPath.Text = OpenFolder.SelectedPath
        End If
    End Sub

    Private Sub IniForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Runs on each load, so the dialog opens showing HeadForm's current values.
        TextBoxLocation.Text = HeadForm.TextBoxLocation.Text
        TextBoxDataPath.Text = HeadForm.TextBoxDataPath.Text
        TextBoxIniFile.Text = HeadForm.TextBoxMLLederPath.Text
        TextBoxURL.Text = HeadForm.TextBoxURL.Text
        TextBoxStartlistPath.Text = HeadForm.TextBoxStartlistPath.Text
    End Sub
End Class
