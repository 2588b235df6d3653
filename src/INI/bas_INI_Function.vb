Imports System.IO

Namespace INI

    ''' <summary>
    ''' Reads and writes BodyScanK.ini beside the executable, a Windows profile file of [Section]
    ''' and Key=Value lines. Section and key names match without regard to case; a missing file,
    ''' section or key gives the default.
    ''' </summary>
    Public Module bas_INI_Function

        ''' <summary>
        ''' The path is rebuilt on each use from the executable's folder, so reads and writes do not
        ''' depend on the working directory.
        ''' </summary>
        Private ReadOnly Property IniFile As String
            Get
                Return Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "BodyScanK.ini")
            End Get
        End Property

        Private Function IsSection(ByVal line As String, ByVal section As String) As Boolean
            ' Only the outer spaces are trimmed, so "  [Display] " matches the section "Display"
            ' but "[ Display ]" does not.
            Return String.Equals(line.Trim(), "[" & section & "]", StringComparison.OrdinalIgnoreCase)
        End Function

        Private Function IsKey(ByVal line As String, ByVal key As String) As Boolean
            Dim pos As Integer = line.IndexOf("="c)
            ' Requiring pos > 0 skips lines that have no "=" and lines that start with "=". Only
            ' the text before the first "=" is compared, so " AddPixY = 5" matches the key
            ' "addpixy".
            Return pos > 0 AndAlso String.Equals(line.Substring(0, pos).Trim(), key, StringComparison.OrdinalIgnoreCase)
        End Function

        Public Function INI_Read_String(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
            If Not File.Exists(IniFile) Then Return defaultValue
            Dim inSection As Boolean = False
            ' Each header line resets inSection, so a repeated section is searched again, and the
            ' first matching key wins.
            For Each line In File.ReadAllLines(IniFile)
                If line.Trim().StartsWith("[") Then
                    inSection = IsSection(line, section)
                ElseIf inSection AndAlso IsKey(line, key) Then
                    ' The value is everything after the first "=", trimmed, so "Path=C:\a=b" gives
                    ' "C:\a=b".
                    Return line.Substring(line.IndexOf("="c) + 1).Trim()
                End If
            Next
            Return defaultValue
        End Function

        Public Function INI_Read_Integer(ByVal section As String, ByVal key As String, ByVal defaultValue As Integer) As Integer
            Dim value As String = INI_Read_String(section, key, "")
            ' A missing or empty value fails IsNumeric and gives the default. CInt then rounds
            ' what Val reads, so "7.5" gives 8.
            If Not IsNumeric(value) Then Return defaultValue
            Return CInt(Val(value))
        End Function

        Public Function INI_Read_Boolean(ByVal section As String, ByVal key As String, ByVal defaultValue As Boolean) As Boolean
            ' LCase lets the "True" written by INI_Write_Boolean read back as True. Other text,
            ' such as "yes", gives the default.
            Select Case LCase(INI_Read_String(section, key, ""))
                Case "true", "1"
                    Return True
                Case "false", "0"
                    Return False
                Case Else
                    Return defaultValue
            End Select
        End Function

        ''' <summary>
        ''' Replaces the key in place, or adds it (and its section); every other line is kept.
        ''' </summary>
        Public Sub INI_Write_String(ByVal section As String, ByVal key As String, ByVal value As String)
            Dim lines As New List(Of String)
            If File.Exists(IniFile) Then lines.AddRange(File.ReadAllLines(IniFile))
            Dim entry As String = key & "=" & value
            ' Only the first matching header is updated. A missing section is appended with the
            ' entry at the end of the file.
            Dim sectionLine As Integer = lines.FindIndex(Function(l) IsSection(l, section))
            If sectionLine < 0 Then
                lines.Add("[" & section & "]")
                lines.Add(entry)
            Else
                Dim i As Integer = sectionLine + 1
                Do While i < lines.Count AndAlso Not lines(i).Trim().StartsWith("[")
                    If IsKey(lines(i), key) Then
                        lines(i) = entry
                        Exit Do
                    End If
                    i += 1
                Loop
                ' After a replacement, lines(i) holds the entry, so nothing is inserted. Otherwise
                ' the entry goes just before the next header: with the section at 0, keys at 1 and
                ' 2, and a header at 3, it is inserted at 3.
                If i = lines.Count OrElse lines(i).Trim().StartsWith("[") Then lines.Insert(i, entry)
            End If
            File.WriteAllLines(IniFile, lines)
        End Sub

        Public Sub INI_Write_Boolean(ByVal section As String, ByVal key As String, ByVal value As Boolean)
            ' Boolean.ToString gives "True" or "False", which INI_Read_Boolean accepts.
            INI_Write_String(section, key, value.ToString())
        End Sub

    End Module

End Namespace
