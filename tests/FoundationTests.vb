Imports Xunit
Imports BrimevioFileIO

''' <summary>
''' Unit tests for three separate helpers: the INI-style settings file, the expression parser and
''' the application path functions. The INI test works in a unique temp file removed in Finally, and
''' checks each write through a new IniFile reader.
''' </summary>
Public Class FoundationTests
    <Fact>
    Public Sub IniFileReadsCaseInsensitiveGivesDefaultsAndWritesBack()
        Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".txt")
        Try
            ' The file does not exist yet, so the default comes back instead of an error.
            Assert.Equal("none", New IniFile(sFile).GetString("A", "B", "none"))
            IO.File.WriteAllLines(sFile, {"[HEA 100]", "# Name=comment", "Name = I, Welded = 2 ", "h=100"})
            Dim oIni As New IniFile(sFile)
            ' Section and key match regardless of case, and the value keeps everything after the
            ' first equals sign with the outer spaces trimmed. The '#' line is not taken as the
            ' Name key.
            Assert.Equal("I, Welded = 2", oIni.GetString("hea 100", "NAME", ""))
            Assert.Equal(100, oIni.GetInteger("HEA 100", "H", 0))
            Assert.Equal(7, oIni.GetInteger("HEA 100", "missing", 7))
            Assert.Equal("x", oIni.GetString("Other", "Name", "x"))
            oIni.WriteInteger("hea 100", "H", 120)
            oIni.WriteString("LICENSE", "User", "Me")
            Dim oRead As New IniFile(sFile)
            Assert.Equal(120, oRead.GetInteger("HEA 100", "h", 0))
            Assert.Equal("Me", oRead.GetString("license", "user", ""))
            Assert.Equal("I, Welded = 2", oRead.GetString("HEA 100", "Name", ""))
        Finally
            IO.File.Delete(sFile)
        End Try
    End Sub

    <Fact>
    Public Sub ParserFollowsPrecedenceAndParentheses()
        Dim oParser As New BrimevioParser.Parser(10)
        ' 2 + 3 * 3^2 / 9 = 2 + 27 / 9 = 5, so the power binds before multiplication and division,
        ' and those bind before addition.
        oParser.Evaluate(" 2 + 3 * (4 - 1) ^ 2 / 9 ")
        Assert.Equal(5.0, ZenneVan.clsTextConversion.StringToDouble(oParser.Result))
        ' -(1,5 + 0.5) * 2 gives -4 only if the comma is read as a decimal separator, like the
        ' dot.
        oParser.Evaluate("-(1,5 + 0.5) * 2")
        Assert.Equal(-4.0, ZenneVan.clsTextConversion.StringToDouble(oParser.Result))
        oParser.Evaluate("  ")
        Assert.Equal(0.0, ZenneVan.clsTextConversion.StringToDouble(oParser.Result))
    End Sub

    <Fact>
    Public Sub PathsEndWithSeparatorAndPrivateFoldersExist()
        Dim sSep As String = IO.Path.DirectorySeparatorChar
        Assert.EndsWith(sSep & "Resources" & sSep, clsPaths.GetResourcesPath())
        For Each sPath As String In {clsPaths.GetApplicationDataFolder(), clsPaths.GetUserRoamingApplicationDataFolder(), clsPaths.GetTempPath()}
            Assert.EndsWith(sSep, sPath)
            Assert.True(IO.Directory.Exists(sPath))
        Next
    End Sub
End Class
