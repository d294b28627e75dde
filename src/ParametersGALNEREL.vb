Imports System.IO

''' <summary>
''' The program's settings, kept in an ini file beside the program, and the scoring program's
''' active competition and relay, read from its orion.ini.
''' </summary>
Public Class ParametersGALNEREL
    Private strIniFile As String
    Public strOrionPath, strDataPath, strStartlistPath, strLocation, strURL As String
    Public strOffline, strTraceLevel, strEventPerRelay, strEventPerDay As String
    Public strOrionStevneID, strOrionLagNr As String

    Public Sub New(IniFile As String)
        strIniFile = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, IniFile)
    End Sub

    ' A missing key reads "(none)".
    Public Sub get_ini_values()
        Dim arrLines As List(Of String) = read_lines(strIniFile)
        strOrionPath = get_ini_value(arrLines, "INI", "OrionINI", "(none)")
        strDataPath = get_ini_value(arrLines, "INI", "Path_datafiles", "(none)")
        strStartlistPath = get_ini_value(arrLines, "INI", "Path_startlist", "(none)")
        strLocation = get_ini_value(arrLines, "INI", "Location", "(none)")
        strURL = get_ini_value(arrLines, "INI", "Upload_URL", "(none)")
        strOffline = get_ini_value(arrLines, "INI", "Offline", "(none)")
        strTraceLevel = get_ini_value(arrLines, "INI", "TraceLevel", "(none)")
        strEventPerRelay = get_ini_value(arrLines, "INI", "EventPerRelay", "(none)")
        strEventPerDay = get_ini_value(arrLines, "INI", "EventPerDay", "(none)")
    End Sub

    ' orion.ini lies in the folder strOrionPath, which ends with a path separator. A missing file
    ' or key gives "0", not set.
    Public Sub get_orion_ini()
        Dim arrLines As List(Of String) = read_lines(strOrionPath & "orion.ini")
        strOrionStevneID = get_ini_value(arrLines, "Orion", "StevneID", "0")
        strOrionLagNr = get_ini_value(arrLines, "Orion", "LagNr", "0")
    End Sub

    Private Function get_ini_value(arrLines As List(Of String), strSection As String, strKey As String, strDefault As String) As String
        Dim iInsert As Integer
        Dim iKey As Integer = find_key(arrLines, strSection, strKey, iInsert)
        If iKey < 0 Then Return strDefault
        Return arrLines(iKey).Substring(arrLines(iKey).IndexOf("=") + 1).Trim
    End Function

    ''' <summary>
    ''' Writes one key and keeps the rest of the file; a missing section or file is created.
    ''' </summary>
    Public Sub set_ini_value(strSection As String, strKey As String, strValue As String)
        Dim iInsert As Integer
        Dim arrLines As List(Of String) = read_lines(strIniFile)
        Dim iKey As Integer = find_key(arrLines, strSection, strKey, iInsert)
        If iKey >= 0 Then
            arrLines(iKey) = strKey & "=" & strValue
        ElseIf iInsert >= 0 Then
            arrLines.Insert(iInsert, strKey & "=" & strValue)
        Else
            arrLines.Add("[" & strSection & "]")
            arrLines.Add(strKey & "=" & strValue)
        End If
        File.WriteAllLines(strIniFile, arrLines, System.Text.Encoding.Default)
    End Sub

    Private Function read_lines(strFile As String) As List(Of String)
        Dim arrLines As New List(Of String)
        If File.Exists(strFile) Then arrLines.AddRange(File.ReadAllLines(strFile, System.Text.Encoding.Default))
        Return arrLines
    End Function

    ' Gives the key's line in the section, or -1; iInsert gets the line after the section's last
    ' key, or -1 when the section is missing.
    Private Function find_key(arrLines As List(Of String), strSection As String, strKey As String, ByRef iInsert As Integer) As Integer
        Dim bInSection As Boolean = False
        iInsert = -1
        For i As Integer = 0 To arrLines.Count - 1
            Dim strLine As String = arrLines(i).Trim
            If strLine.StartsWith("[") Then
                bInSection = String.Equals(strLine.Trim("[]".ToCharArray), strSection, StringComparison.OrdinalIgnoreCase)
                If bInSection Then iInsert = i + 1
            ElseIf bInSection And strLine.IndexOf("=") > 0 Then
                iInsert = i + 1
                If String.Equals(strLine.Substring(0, strLine.IndexOf("=")).Trim, strKey, StringComparison.OrdinalIgnoreCase) Then Return i
            End If
        Next
        Return -1
    End Function
End Class
