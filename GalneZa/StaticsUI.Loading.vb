' Loads one project file section at a time from a line-based, tag-style text format. Each OpenRead
' routine reads trimmed lines from a shared StreamReader until its closing tag or the end of the
' stream, handing matching element lines to a per-element reader. ReadContinuousTrapezoidalLoad
' parses one load line into attributes and resolves its member and load case against DataModel and
' DesignCode. How it does this depends on VersionOfOpenedFile. It then attaches a tree node and
' registers the load.
Imports JalmeTra
Imports ZenneVan
Imports Steel
Imports Timber
Imports System.IO

Partial Public Class StaticsUI
    Inherits UserControl

#Region "OpenFile"

    Private Sub ReadContinuousTrapezoidalLoad(ByVal szLine As String, ByVal oParentNode As TreeNode)
        Dim oLoadCase As clsLoadCase
        Dim oUIContinuousTrapezoidalLoad As New clsUIContinuousTrapezoidalLoad
        'convert to node
        szLine = szLine.Replace("<CONTINUOUSTRAPEZOIDALLOAD", "")
        szLine = szLine.Replace("></CONTINUOUSTRAPEZOIDALLOAD>", "")
        ' When the line still ends with ">", every remaining ">" is removed.
        If szLine.Trim.EndsWith(">") Then szLine = szLine.Replace(">", "")
        Dim i As Integer = 0
        Dim iLastIndexOfSpace As Integer = 0
        ' Counts quote characters. Each second quote closes one attribute, whose text runs from
        ' just after the previous attribute's closing quote. In ` member="3" loadcase="1"` the
        ' first part is `member="3"` (k=10). The next starts at index 11, keeping its leading
        ' space, which the Trim calls below remove.
        For k = 0 To szLine.Length - 1
            If szLine.Substring(k, 1) = """" Then
                i = i + 1
                If i = 2 Then 'second " reached
                    Dim szPart = szLine.Substring(iLastIndexOfSpace + 1, k - iLastIndexOfSpace) 'name="value
                    Dim aStrings() As String = szPart.Split("=")
                    If aStrings(0).ToLower.Trim = "member" Then
                        ' Files from 2012.1 onward store the member as a numeric id. Older files
                        ' store the member name.
                        If VersionOfOpenedFile >= 2012.1 Then
                            Dim iMemberId As Integer = CInt(aStrings(1).Trim.Replace("""", ""))
                            Dim oMember As clsUIObject = DataModel.getMemberWithId(iMemberId)
                            oUIContinuousTrapezoidalLoad.Member = oMember
                        Else
                            Dim szMemberName As String = aStrings(1).Trim.Replace("""", "") 'name="value
                            Dim oMember As clsUIMember = DataModel.getMemberWithName(szMemberName)
                            oUIContinuousTrapezoidalLoad.Member = oMember
                        End If
                    ElseIf aStrings(0).ToLower.Trim = "loadcase" Then
                        If VersionOfOpenedFile >= 2012.1 Then
                            Dim loadcaseId As Integer = CInt(aStrings(1).Trim.Replace("""", ""))
                            ' Between 2012.1 and 2017.1 the number is matched against a load
                            ' case's Nr. From 2017.1 it is a case type that DesignCode maps to a
                            ' load case.
                            If VersionOfOpenedFile < 2017.1 Then
                                For Each oLoad In DesignCode.GetLoadCases
                                    If oLoad.Nr = loadcaseId Then
                                        oLoadCase = oLoad
                                        Exit For
                                    End If
                                Next
                            Else
                                Dim c As clsLoadCase.Casetype = loadcaseId
                                oLoadCase = DesignCode.GiveNewLoadCorrespondingLoadCase(c)
                            End If
                        Else
                            Dim oLoadName As String = aStrings(1).Trim.Replace("""", "")
                            For Each oLoad In DesignCode.GetLoadCases
                                If oLoad.Name = oLoadName Then
                                    oLoadCase = oLoad
                                    Exit For
                                End If
                            Next
                        End If
                        ' oLoadCase starts as Nothing, so an unmatched or absent value falls back
                        ' to the first defined load case.
                        If oLoadCase Is Nothing Then oLoadCase = DesignCode.GetLoadCases(0) 'not all load cases have been defined
                        oUIContinuousTrapezoidalLoad.LoadCase = oLoadCase
                    Else
                        'see if property has been defined
                        SetProperty(oUIContinuousTrapezoidalLoad, szPart)
                    End If
                    iLastIndexOfSpace = k
                    i = 0 'restart
                End If
            End If
        Next

        ' The node is built only after every attribute is parsed, so its Text takes the Name set
        ' by SetProperty.
        Dim oTreeNodeContinuousTrapezoidalLoad As New clsUITreeNodeContinuousTrapezoidalLoad
        oTreeNodeContinuousTrapezoidalLoad.UIObject = oUIContinuousTrapezoidalLoad
        oTreeNodeContinuousTrapezoidalLoad.Text = oUIContinuousTrapezoidalLoad.Name
        oTreeNodeContinuousTrapezoidalLoad.SelectedImageKey = "ContinuousTrapezoidalLoad_24.png"
        oTreeNodeContinuousTrapezoidalLoad.ImageKey = "ContinuousTrapezoidalLoad_24.png"
        oUIContinuousTrapezoidalLoad.TreeNode = oTreeNodeContinuousTrapezoidalLoad
        ' Newer files register the load under the Id read from the file. Older files use the
        ' overload without an id.
        If VersionOfOpenedFile >= 2012.1 Then
            DataModel.addLoad(oUIContinuousTrapezoidalLoad.Id, oUIContinuousTrapezoidalLoad)
        Else
            DataModel.addLoad(oUIContinuousTrapezoidalLoad)
        End If
    End Sub

    Private Sub OpenReadSupports(ByVal oFile As StreamReader)
        Dim oParentNode As TreeNode = TreeView_ProjectExplorer.Nodes(supportNode)
        ' Existing supports are cleared first, so the file's supports replace those already in the
        ' model.
        DataModel.removeAllSupports()
        Dim szLine As String = ""
        ' The loop body runs before the test, so at least one line is consumed. The loop stops at
        ' the closing tag or at end of stream.
        Do
            szLine = oFile.ReadLine.Trim
            If szLine.StartsWith("<SUPPORT ") Then
                ReadSupport(szLine, oParentNode)
            End If
        Loop Until szLine = "</SUPPORTS>" Or oFile.EndOfStream
        oParentNode = Nothing
    End Sub

    Private Sub OpenReadSections(ByVal oFile As StreamReader)
        Dim szLine As String = ""
        Do
            szLine = oFile.ReadLine.Trim
            If szLine.StartsWith("<SECTION ") Then
                ReadSection(szLine)
            End If
        Loop Until szLine = "</SECTIONS>" Or oFile.EndOfStream
    End Sub

    ''' <summary>
    ''' Lines are consumed up to the closing tag so that reading continues after this section.
    ''' </summary>
    Private Sub OpenReadCases(ByVal oFile As StreamReader)
        Dim szLine As String = ""
        Do
            szLine = oFile.ReadLine.Trim
            If szLine.StartsWith("<CASE ") Then
            End If
        Loop Until szLine = "</CASES>" Or oFile.EndOfStream
    End Sub

    Private Sub OpenReadCombinations(ByVal oFile As StreamReader)
        Dim szLine As String = ""
        Do
            szLine = oFile.ReadLine.Trim
            If szLine.StartsWith("<COMBINATION ") Then
            End If
        Loop Until szLine = "</COMBINATIONS>" Or oFile.EndOfStream
    End Sub
#End Region

    ''' <summary>
    ''' Saves to the current Filename through the overload that takes a path.
    ''' </summary>
    Public Sub SaveFile()
        SaveFile(Filename)
    End Sub

End Class
