''' <summary>
''' INI storage kept as the file's lines, so comments and order survive a save. Section and key
''' names match without regard to case, as "CloseApp" and "CloseAPP" in fOptions do.
''' </summary>
Public Class IniFile

    Private lines As New List(Of String)

    ''' <summary>
    ''' The file that Save() writes, set by Load and by each Save.
    ''' </summary>
    Public Save_Path As String = String.Empty

    ''' <summary>
    ''' A missing file gives an empty INI; Save() then creates it.
    ''' </summary>
    Public Sub Load(ByVal path As String)
        Save_Path = path
        lines = New List(Of String)
        If IO.File.Exists(path) Then lines.AddRange(IO.File.ReadAllLines(path))
    End Sub

    ''' <summary>
    ''' Returns the text after the first "=", trimmed; a missing section or key gives defaultValue.
    ''' </summary>
    Public Function GetKeyValue(ByVal section As String, ByVal key As String, Optional ByVal defaultValue As Object = "") As String
        Dim i As Integer = FindKey(section, key)
        If i < 0 Then Return CStr(defaultValue)
        Dim l As String = lines(i)
        Return l.Substring(l.IndexOf("="c) + 1).Trim
    End Function

    ''' <summary>
    ''' False when the name or value cannot be stored on one line. A comment goes on a ";" line
    ''' above a newly added key.
    ''' </summary>
    Public Function SetKeyValue(ByVal section As String, ByVal key As String, ByVal value As String, Optional ByVal comment As String = "") As Boolean
        If String.IsNullOrWhiteSpace(section) OrElse String.IsNullOrWhiteSpace(key) OrElse key.Contains("=") OrElse section.Contains("]") OrElse
            (section & key & value & comment).IndexOfAny({ControlChars.Cr, ControlChars.Lf}) >= 0 Then Return False
        Dim entry As String = key.Trim & "=" & value
        Dim i As Integer = FindKey(section, key)
        If i >= 0 Then
            lines(i) = entry
            Return True
        End If
        Dim s As Integer = FindSection(section)
        If s < 0 Then
            If lines.Count > 0 AndAlso lines(lines.Count - 1).Trim <> "" Then lines.Add("")
            lines.Add("[" & section.Trim & "]")
            s = lines.Count - 1
        End If
        ' New keys go after the section's last non-empty line.
        Dim at As Integer = s + 1
        For n As Integer = s + 1 To lines.Count - 1
            If IsHeader(lines(n)) Then Exit For
            If lines(n).Trim <> "" Then at = n + 1
        Next
        If comment <> "" Then
            lines.Insert(at, ";" & comment)
            at += 1
        End If
        lines.Insert(at, entry)
        Return True
    End Function

    Public Sub RemoveSection(ByVal section As String)
        Dim s As Integer = FindSection(section)
        If s < 0 Then Return
        Dim n As Integer = s + 1
        While n < lines.Count AndAlso Not IsHeader(lines(n))
            n += 1
        End While
        lines.RemoveRange(s, n - s)
    End Sub

    Public Function Save() As Boolean
        Return Save(Save_Path, New System.Text.UTF8Encoding(False))
    End Function

    ''' <summary>
    ''' A bare file name goes into the folder of the file loaded last, so
    ''' Save("StreamReader.ini", ...) rewrites the StreamReader.ini that was loaded. Save_Path
    ''' shows where the write went, or was tried.
    ''' </summary>
    Public Function Save(ByVal fileName As String, ByVal encoding As System.Text.Encoding) As Boolean
        Try
            If Not IO.Path.IsPathRooted(fileName) AndAlso Save_Path <> "" Then
                fileName = IO.Path.Combine(IO.Path.GetDirectoryName(IO.Path.GetFullPath(Save_Path)), fileName)
            End If
            Save_Path = fileName
            IO.File.WriteAllLines(fileName, lines, encoding)
            Return True
        Catch ex As Exception
            D("IniFile.Save " & fileName & ": " & ex.Message, DebugType.ShowError)
            Return False
        End Try
    End Function

    Private Shared Function IsHeader(ByVal line As String) As Boolean
        Dim t As String = line.Trim
        Return t.StartsWith("[") AndAlso t.EndsWith("]")
    End Function

    Private Function FindSection(ByVal section As String) As Integer
        For n As Integer = 0 To lines.Count - 1
            If IsHeader(lines(n)) AndAlso String.Equals(lines(n).Trim.Trim("["c, "]"c).Trim, section.Trim, StringComparison.OrdinalIgnoreCase) Then Return n
        Next
        Return -1
    End Function

    Private Function FindKey(ByVal section As String, ByVal key As String) As Integer
        Dim s As Integer = FindSection(section)
        If s < 0 Then Return -1
        For n As Integer = s + 1 To lines.Count - 1
            Dim l As String = lines(n).Trim
            If IsHeader(l) Then Exit For
            If l.StartsWith(";") OrElse l.StartsWith("#") OrElse Not l.Contains("=") Then Continue For
            If String.Equals(l.Substring(0, l.IndexOf("="c)).Trim, key.Trim, StringComparison.OrdinalIgnoreCase) Then Return n
        Next
        Return -1
    End Function

End Class
