Imports System.IO
Imports System.Text

''' <summary>
''' Reads and writes INI style files ("[Section]" lines and "Key=Value" lines). Section and key
''' names are matched case-insensitively; a value is the text after the first "=", trimmed.
''' Lines starting with "#" or ";" are comments. A missing file, section or key gives the default.
''' The file is parsed once per instance; writes go to the file at once and create the file,
''' section and key when missing.
''' </summary>
Public Class IniFile

    ''' <summary>
    ''' Relative paths are resolved against the current directory each time the file is checked,
    ''' read or written.
    ''' </summary>
    Private _sFileName As String
    ''' <summary>
    ''' Holds every line of the file in order, blank lines and comments included. It stays Nothing
    ''' until the first Load, which is how Load tells whether the file has already been read.
    ''' </summary>
    Private _colLines As List(Of String)
    ''' <summary>
    ''' Parse builds this lookup from _colLines: section name to key-value map, both
    ''' case-insensitive. It is rebuilt after every write, so it always matches _colLines.
    ''' </summary>
    Private _colSections As Dictionary(Of String, Dictionary(Of String, String))
    ''' <summary>
    ''' UTF-8 without a byte order mark, used for both reading and writing.
    ''' </summary>
    Private _oEncoding As Encoding = New UTF8Encoding(False)

    Public Sub New(ByVal sFileName As String)
        _sFileName = sFileName
    End Sub

    Public Function GetString(ByVal sSection As String, ByVal sKey As String, ByVal sDefault As String) As String
        Load()
        Dim colKeys As Dictionary(Of String, String) = Nothing
        Dim sValue As String = Nothing
        ' Both names are trimmed to match the trimming Parse applies, so " Main " finds "[Main]".
        ' A section or key of Nothing throws on Trim.
        If _colSections.TryGetValue(sSection.Trim, colKeys) AndAlso colKeys.TryGetValue(sKey.Trim, sValue) Then
            Return sValue
        End If
        Return sDefault
    End Function

    Public Function GetInteger(ByVal sSection As String, ByVal sKey As String, ByVal nDefault As Integer) As Integer
        Dim nValue As Integer
        ' NumberStyles.Integer accepts surrounding spaces and a leading sign. " -12 " gives -12,
        ' while "3.5", "1,000", an empty value or a number beyond the Integer range all give
        ' nDefault.
        If Integer.TryParse(GetString(sSection, sKey, ""), Globalization.NumberStyles.Integer, _
                            Globalization.CultureInfo.InvariantCulture, nValue) Then
            Return nValue
        End If
        Return nDefault
    End Function

    Public Sub WriteInteger(ByVal sSection As String, ByVal sKey As String, ByVal nValue As Integer)
        ' Invariant culture makes the written text one that GetInteger can read back, whatever the
        ' user's culture.
        WriteString(sSection, sKey, nValue.ToString(Globalization.CultureInfo.InvariantCulture))
    End Sub

    Public Sub WriteString(ByVal sSection As String, ByVal sKey As String, ByVal sValue As String)
        Load()
        sSection = sSection.Trim
        sKey = sKey.Trim
        ' The value is written as given but read back trimmed, so leading or trailing spaces in
        ' sValue are lost on the next read.
        Dim sNewLine As String = sKey & "=" & sValue

        ' find the section, and the key or the last line of the section
        Dim bInSection As Boolean = False
        ' -1 means the section was not found and -2 means the key was replaced in place. Any other
        ' value is the index after the section header or after its last key line.
        Dim nInsertAt As Integer = -1
        Dim nLine As Integer = 0
        For nLine = 0 To _colLines.Count - 1
            Dim sSectionName As String = Nothing
            If IsSectionLine(_colLines(nLine), sSectionName) Then
                ' The scan stops at the next section header, so only the first section with a
                ' matching name is searched and edited. Parse merges repeated sections, but a
                ' write never reaches the later ones.
                If bInSection Then Exit For
                bInSection = String.Equals(sSectionName, sSection, StringComparison.OrdinalIgnoreCase)
                If bInSection Then nInsertAt = nLine + 1
            ElseIf bInSection Then
                Dim sLineKey As String = Nothing
                If IsKeyLine(_colLines(nLine), sLineKey, Nothing) Then
                    If String.Equals(sLineKey, sKey, StringComparison.OrdinalIgnoreCase) Then
                        _colLines(nLine) = sNewLine
                        nInsertAt = -2
                        Exit For
                    End If
                    ' The insert point moves only on key lines, so a new key goes right after the
                    ' section's last key, ahead of any trailing comment or blank lines.
                    nInsertAt = nLine + 1
                End If
            End If
        Next

        If nInsertAt = -1 Then
            ' A missing section is appended at the end of the file, with the key as its only line.
            _colLines.Add("[" & sSection & "]")
            _colLines.Add(sNewLine)
        ElseIf nInsertAt >= 0 Then
            _colLines.Insert(nInsertAt, sNewLine)
        End If

        ' GetFullPath turns a bare file name into a path in the current directory, so
        ' GetDirectoryName has a folder to check. CreateDirectory adds any missing levels.
        Dim sFolder As String = Path.GetDirectoryName(Path.GetFullPath(_sFileName))
        If Directory.Exists(sFolder) = False Then Directory.CreateDirectory(sFolder)
        ' The whole file is rewritten from _colLines, so comments and unrelated lines stay in
        ' their original order.
        File.WriteAllLines(_sFileName, _colLines.ToArray, _oEncoding)
        ' Parse rebuilds the lookup so that later reads see the new value.
        Parse()
    End Sub

    ' reads the UTF-8 file once; a missing file reads as empty
    Private Sub Load()
        If _colLines IsNot Nothing Then Exit Sub
        _colLines = New List(Of String)
        If File.Exists(_sFileName) Then _colLines.AddRange(File.ReadAllLines(_sFileName, _oEncoding))
        Parse()
    End Sub

    Private Sub Parse()
        _colSections = New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)
        Dim colKeys As Dictionary(Of String, String) = Nothing
        ' Key lines before the first section header are ignored, because colKeys is still Nothing
        ' at that point.
        For Each sLine As String In _colLines
            Dim sName As String = Nothing
            Dim sValue As String = Nothing
            If IsSectionLine(sLine, sName) Then
                ' A repeated section header reuses the existing map, so the keys of both blocks
                ' merge.
                If _colSections.TryGetValue(sName, colKeys) = False Then
                    colKeys = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                    _colSections.Add(sName, colKeys)
                End If
            ElseIf colKeys IsNot Nothing AndAlso IsKeyLine(sLine, sName, sValue) Then
                ' the first occurrence of a key wins
                If colKeys.ContainsKey(sName) = False Then colKeys.Add(sName, sValue)
            End If
        Next
    End Sub

    Private Shared Function IsSectionLine(ByVal sLine As String, ByRef sName As String) As Boolean
        Dim sText As String = sLine.Trim
        If sText.StartsWith("[") AndAlso sText.EndsWith("]") Then
            ' The name inside the brackets is trimmed, so "[ Main ]" names section "Main", and
            ' "[]" gives an empty name.
            sName = sText.Substring(1, sText.Length - 2).Trim
            Return True
        End If
        Return False
    End Function

    Private Shared Function IsKeyLine(ByVal sLine As String, ByRef sKey As String, ByRef sValue As String) As Boolean
        Dim sText As String = sLine.Trim
        If sText.StartsWith("#") OrElse sText.StartsWith(";") Then Return False
        Dim nPos As Integer = sText.IndexOf("="c)
        ' A line with no "=" (-1) or one starting with "=" (0) is not a key line. Only the first
        ' "=" splits, so "a = b = c" gives key "a" and value "b = c".
        If nPos <= 0 Then Return False
        sKey = sText.Substring(0, nPos).Trim
        sValue = sText.Substring(nPos + 1).Trim
        Return True
    End Function

End Class
