''' <summary>
''' Tests that a settings writer and reader round-trip values, and that the settings dialog saves
''' its five fields to the file and to the main window. Each test calls NewOrionFolder, which copies
''' a fresh scoring folder and rewrites the settings file beside the program to point at it. Tests
''' run one at a time, because every test shares that one settings file. The first test also deletes
''' orion.ini to check the values given when that file is missing.
''' </summary>
Public Class SettingsTests

    <Fact>
    Public Sub Set_value_is_read_back_and_missing_keys_give_their_defaults()
        Dim strOrion As String = NewOrionFolder(1)
        Dim strIniFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SkytteOnline.ini")
        Dim objParameters As New ParametersGALNEREL("SkytteOnline.ini")
        ' Overwrites the port 1 address that NewOrionFolder wrote, so reading back port 2 proves
        ' the write took effect.
        objParameters.set_ini_value("INI", "Upload_URL", "http://127.0.0.1:2/")
        objParameters.set_ini_value("NEW", "Key", "1")
        ' Drops the TraceLevel key so the later read shows the default for a missing key,
        ' "(none)".
        File.WriteAllLines(strIniFile, File.ReadAllLines(strIniFile).Where(Function(l) Not l.StartsWith("TraceLevel")))

        Dim objRead As New ParametersGALNEREL("SkytteOnline.ini")
        objRead.get_ini_values()
        objRead.get_orion_ini()
        Assert.Equal("http://127.0.0.1:2/", objRead.strURL)
        Assert.Equal(strLocation, objRead.strLocation)
        Assert.Equal(strOrion, objRead.strOrionPath)
        Assert.Equal("(none)", objRead.strTraceLevel)
        Assert.Equal({"101", "1"}, {objRead.strOrionStevneID, objRead.strOrionLagNr})
        ' Setting a key in a section that isn't there adds the section header followed by the key.
        Assert.Contains("[NEW]" & Environment.NewLine & "Key=1", File.ReadAllText(strIniFile))

        File.Delete(strOrion & "orion.ini")
        objRead.get_orion_ini()
        ' With orion.ini gone, both values fall back to "0".
        Assert.Equal({"0", "0"}, {objRead.strOrionStevneID, objRead.strOrionLagNr})
    End Sub

    <Fact>
    Public Sub Settings_OK_saves_the_five_values_and_copies_them_to_the_main_window()
        Dim strOrion As String = NewOrionFolder(1)
        Dim objHeadForm As HeadForm = MainWindow()
        Dim objIniForm As New IniForm
        objIniForm.Show()
        Assert.Equal(strLocation, objIniForm.TextBoxLocation.Text)
        Assert.Equal(strOrion & "data" & Path.DirectorySeparatorChar, objIniForm.TextBoxDataPath.Text)
        objIniForm.TextBoxIniFile.Text = "/orion/"
        objIniForm.TextBoxDataPath.Text = "/data/"
        objIniForm.TextBoxStartlistPath.Text = "/startlist/"
        objIniForm.TextBoxLocation.Text = "fedcba9876543210fedcba9876543210"
        objIniForm.TextBoxURL.Text = "http://127.0.0.1:3/"
        objIniForm.OK_Button.PerformClick()
        ' Stops HeadForm's two loop threads again before the file and window are checked.
        EndLoops(objHeadForm)

        Dim objRead As New ParametersGALNEREL("SkytteOnline.ini")
        objRead.get_ini_values()
        Assert.Equal({"/orion/", "/data/", "/startlist/", "fedcba9876543210fedcba9876543210", "http://127.0.0.1:3/"},
                     {objRead.strOrionPath, objRead.strDataPath, objRead.strStartlistPath, objRead.strLocation, objRead.strURL})
        Assert.Equal({"/orion/", "/data/", "/startlist/", "fedcba9876543210fedcba9876543210", "http://127.0.0.1:3/"},
                     {objHeadForm.TextBoxMLLederPath.Text, objHeadForm.TextBoxDataPath.Text, objHeadForm.TextBoxStartlistPath.Text, objHeadForm.TextBoxLocation.Text, objHeadForm.TextBoxURL.Text})
        Assert.Equal("http://127.0.0.1:3/", objHeadForm.vGlobals.TextBoxURL)
        ' OK also closes the dialog.
        Assert.False(objIniForm.Visible)
    End Sub
End Class
