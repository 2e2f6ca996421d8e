Module Module1
    ' The game's install folder, ending in a separator, as the registry holds it.
    Public ffInstDir As String
    ' Character folders under ffInstDir\user, at most 20, and their names (source and shown).
    Public userCount As Integer
    Public userdir(19) As String
    Public userName(19) As String
    Public srcUserName(19) As String
    ' Indexed by character and book 0-19.
    Public bookName(19, 19) As String
    Public srcBookName(19, 19) As String
    ' Indexed by character, book and palette 0-9.
    Public mcrPltName(19, 19, 9) As String
    Public srcMcrPltName(19, 19, 9) As String
    ' Indexed by character, book, palette and slot 0-9.
    Public mcrNameCtr(19, 19, 9, 9) As String
    Public srcMcrNameCtr(19, 19, 9, 9) As String
    Public mcrNameAlt(19, 19, 9, 9) As String
    Public srcMcrNameAlt(19, 19, 9, 9) As String
    ' The open storage windows, at most 20.
    Public 金庫(19) As 金庫Dialog

    Public Declare Function PostMessage Lib "user32" Alias "PostMessageA" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    ''' <summary>
    ''' Reads a value from an INI-style file as GetPrivateProfileString does: the value of key in
    ''' section, or defaultValue when the file, the section or the key is missing.
    ''' </summary>
    Public Function GetIni(ByVal section As String, ByVal key As String, ByVal defaultValue As String, ByVal fileName As String) As String
        Dim lines As New List(Of String)
        If File.Exists(fileName) Then lines.AddRange(File.ReadAllLines(fileName, Text.Encoding.Default))
        Dim keyLine As Integer = FindIniKey(lines, section, key, Nothing)
        If keyLine < 0 Then Return defaultValue
        Return lines(keyLine).Substring(lines(keyLine).IndexOf("=") + 1).Trim()
    End Function

    ''' <summary>
    ''' Writes a value as WritePrivateProfileString does: the key's line is replaced, or the key is
    ''' added at the end of its section, adding the section and the file when they are missing.
    ''' Every other line stays as it was.
    ''' </summary>
    Public Sub PutIni(ByVal section As String, ByVal key As String, ByVal value As String, ByVal fileName As String)
        Dim lines As New List(Of String)
        If File.Exists(fileName) Then lines.AddRange(File.ReadAllLines(fileName, Text.Encoding.Default))
        Dim sectionEnd As Integer
        Dim keyLine As Integer = FindIniKey(lines, section, key, sectionEnd)
        If keyLine >= 0 Then
            lines(keyLine) = key & "=" & value
        Else
            If sectionEnd < 0 Then
                lines.Add("[" & section & "]")
                sectionEnd = lines.Count - 1
            End If
            lines.Insert(sectionEnd + 1, key & "=" & value)
        End If
        ' Written without a byte order mark, which the profile calls never add.
        File.WriteAllBytes(fileName, Text.Encoding.Default.GetBytes(String.Join(Environment.NewLine, lines) & Environment.NewLine))
    End Sub

    ' Returns the line of key in section, or -1. sectionEnd is set to the section's last non-blank
    ' line, or -1 when there is no such section. Names compare without case, as in Windows.
    Private Function FindIniKey(ByVal lines As List(Of String), ByVal section As String, ByVal key As String, ByRef sectionEnd As Integer) As Integer
        Dim inSection As Boolean = False
        sectionEnd = -1
        For i As Integer = 0 To lines.Count - 1
            Dim line As String = lines(i).Trim()
            If line.StartsWith("[") And line.EndsWith("]") Then
                inSection = String.Equals(line.Substring(1, line.Length - 2).Trim(), section, StringComparison.OrdinalIgnoreCase)
                If inSection Then sectionEnd = i
            ElseIf inSection And line <> "" Then
                sectionEnd = i
                If line.Contains("=") AndAlso String.Equals(line.Substring(0, line.IndexOf("=")).Trim(), key, StringComparison.OrdinalIgnoreCase) Then
                    Return i
                End If
            End If
        Next
        Return -1
    End Function
End Module
