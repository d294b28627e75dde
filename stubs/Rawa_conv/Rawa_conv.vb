' STAND-IN for the scoring program's converter Rawa_conv.exe, which can't be had here. It reads the
' scoring program's data from the plain CSV file orion_data.csv in the Orion folder that the
' SkytteOnline.ini beside it names (OrionINI). Its first line names the columns:
'   id;name;date;relay;target;serie;shot;value
' Arguments: -id: competition, -lid: relay, -skid: target (0: every target), -con:Y prints the rows,
' -c:Y writes them to <id>_<relay>.csv in the data folder (Path_datafiles), -p: the date password.
Module Rawa_conv

    Function Main(args As String()) As Integer
        Dim vArgs As New Dictionary(Of String, String)
        For Each strArg As String In args
            If strArg.StartsWith("-") And strArg.Contains(":") Then vArgs(strArg.Substring(1, strArg.IndexOf(":") - 1)) = strArg.Substring(strArg.IndexOf(":") + 1)
        Next
        If Not vArgs.ContainsKey("p") OrElse vArgs("p") <> Hex(Now.Month * Now.Day) & Hex(Now.Year * 2) & Hex(Now.Month * 3) & Hex(Now.Day * 4) Then
            Console.Error.WriteLine("Wrong password")
            Return 1
        End If

        Dim vIni As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        ' Started as "folder\Rawa_conv.exe", the folder is found only with the backslash taken as a separator.
        Dim strFolder As String = Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location.Replace("\"c, Path.DirectorySeparatorChar))
        For Each strLine As String In File.ReadAllLines(Path.Combine(strFolder, "SkytteOnline.ini"))
            If strLine.Contains("=") Then vIni(strLine.Split("="c)(0).Trim) = strLine.Substring(strLine.IndexOf("=") + 1).Trim
        Next

        Dim vRows As New List(Of String)
        For Each strLine As String In File.ReadAllLines(vIni("OrionINI") & "orion_data.csv").Skip(1)
            Dim arrFields() As String = strLine.Split(";"c)
            If arrFields.Length >= 8 AndAlso arrFields(0) = vArgs("id") And arrFields(3) = vArgs("lid") And (vArgs("skid") = "0" Or arrFields(4) = vArgs("skid")) Then vRows.Add(strLine)
        Next
        If vArgs("con") = "Y" Then
            For Each strRow As String In vRows
                Console.WriteLine(strRow)
            Next
        End If
        If vArgs("c") = "Y" Then File.WriteAllLines(vIni("Path_datafiles") & vArgs("id") & "_" & vArgs("lid") & ".csv", vRows)
        Return 0
    End Function

End Module
