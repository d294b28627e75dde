Imports System.Net
Imports System.Net.Sockets

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a copy of the scoring program's stand-in folder with the settings file
''' beside the program pointing at it, and the results server stand-in on a free port.
''' </summary>
Module TestPlaces
    Public Const strLocation As String = "0123456789abcdef0123456789abcdef"

    Function StartServer(nComp0Edit As Integer, ByRef nPort As Integer) As SkytteOnlineServer.Server
        Dim objFree As New TcpListener(IPAddress.Loopback, 0)
        objFree.Start()
        nPort = CType(objFree.LocalEndpoint, IPEndPoint).Port
        objFree.Stop()
        StartServer = New SkytteOnlineServer.Server(nPort, nComp0Edit)
        StartServer.Start()
    End Function

    Function NewOrionFolder(nPort As Integer) As String
        Dim strFolder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "run", Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar
        Dim strStub As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "orion")
        For Each strFile As String In Directory.GetFiles(strStub, "*", SearchOption.AllDirectories)
            Dim strCopy As String = strFolder & strFile.Substring(strStub.Length + 1)
            Directory.CreateDirectory(Path.GetDirectoryName(strCopy))
            File.WriteAllBytes(strCopy, File.ReadAllBytes(strFile))
        Next
        File.WriteAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SkytteOnline.ini"), {"[INI]", "OrionINI=" & strFolder,
            "Path_datafiles=" & strFolder & "data" & Path.DirectorySeparatorChar, "Path_startlist=" & strFolder, "Location=" & strLocation,
            "Upload_URL=http://127.0.0.1:" & nPort & "/", "Offline=0", "TraceLevel=0", "EventPerRelay=0", "EventPerDay=0"})
        Return strFolder
    End Function

    Function ServerHolds(nPort As Integer) As String
        Return New WebClient().DownloadString("http://127.0.0.1:" & nPort & "/admin?location=" & strLocation)
    End Function

    Sub WaitFor(bDone As Func(Of Boolean))
        Dim dEnd As Date = Now.AddSeconds(20)
        Do Until bDone() Or Now > dEnd
            Application.DoEvents()
            Thread.Sleep(100)
        Loop
    End Sub

    ' The main window that the other forms use, holding the settings file's values.
    Function MainWindow() As HeadForm
        MainWindow = Global.SkytteOnlineGALNEREL.My.MyProject.Forms.HeadForm
        EndLoops(MainWindow)
        MainWindow.GetIniParams()
    End Function

    ' Answers each message box that opens during the action; gives how many there were, and their titles.
    Function Answer(objResult As DialogResult, objAction As Action, Optional vTitles As List(Of String) = Nothing) As Integer
        Dim nBoxes As Integer = 0
        Dim objTimer As New Windows.Forms.Timer With {.Interval = 300}
        AddHandler objTimer.Tick, Sub()
                                      For Each objBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType.Assembly Is GetType(Form).Assembly).ToList
                                          objBox.DialogResult = objResult
                                          If vTitles IsNot Nothing Then vTitles.Add(objBox.Text)
                                          nBoxes += 1
                                      Next
                                  End Sub
        objTimer.Start()
        objAction()
        objTimer.Stop()
        Return nBoxes
    End Function

    ' HeadForm's two loops are foreground threads.
    Sub EndLoops(objForm As HeadForm)
        objForm.tPing.Abort()
        objForm.t.Abort()
    End Sub
End Module
