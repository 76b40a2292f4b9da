Imports System.Globalization

Partial Public Class TrussJointDesignForm
    Inherits System.Windows.Forms.UserControl

    Private Sub TrussJoint_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        oDesignModule.oMainform.AddOwnedForm(oLoadForm)
        oLoadForm.oDesignForm = Me

        Dim newDesignCode As New JalmeTra.DesignCode
        Dim newCombination As New JalmeTra.clsLoadCombination
        newCombination.CombinationType = JalmeTra.clsLoadCombination.CombinationTypes.ULS1
        newCombination.Name = oLanguage.GiveLine(790)
        newCombination.Nr = 1
        newDesignCode.LoadCombinations.Add(newCombination)
        oJoint.oDesignCode = newDesignCode

        oJoint.ReportFolder = ReportFolder
        oJoint.LDB.ReportLanguage = oLanguage.ReportLanguage

        oBeamChord.Section = New JalmeTra.clsSection(JalmeTra.frmSectionDatabase.MaterialTypes.Steel, "Ruukki Rectangular Hollow Sections", "RHS 180x120x6", "")
        oBeamDiagonal1.Section = New JalmeTra.clsSection(JalmeTra.frmSectionDatabase.MaterialTypes.Steel, "Ruukki Rectangular Hollow Sections", "RHS 110x50x3", "")
        oBeamDiagonal2.Section = New JalmeTra.clsSection(JalmeTra.frmSectionDatabase.MaterialTypes.Steel, "Ruukki Rectangular Hollow Sections", "RHS 110x50x3", "")
        oBeamVertical3.Section = New JalmeTra.clsSection(JalmeTra.frmSectionDatabase.MaterialTypes.Steel, "Ruukki Rectangular Hollow Sections", "RHS 110x50x3", "")
        oBeamVertical4.Section = New JalmeTra.clsSection(JalmeTra.frmSectionDatabase.MaterialTypes.Steel, "Ruukki Rectangular Hollow Sections", "RHS 110x50x3", "")

        oBeamChord.Material = New JalmeTra.clsMaterial(JalmeTra.clsMaterial.MaterialTypes.Steel, "S355")
        oBeamDiagonal1.Material = New JalmeTra.clsMaterial(JalmeTra.clsMaterial.MaterialTypes.Steel, "S235")
        oBeamDiagonal2.Material = New JalmeTra.clsMaterial(JalmeTra.clsMaterial.MaterialTypes.Steel, "S235")
        oBeamVertical3.Material = New JalmeTra.clsMaterial(JalmeTra.clsMaterial.MaterialTypes.Steel, "S235")
        oBeamVertical4.Material = New JalmeTra.clsMaterial(JalmeTra.clsMaterial.MaterialTypes.Steel, "S235")

        oJoint.Chord = oBeamChord
        oJoint.Diagonal1 = oBeamDiagonal1
        oJoint.Diagonal2 = Nothing
        oJoint.VerticalUpper = oBeamVertical3
        oJoint.VerticalLower = Nothing

        Dim dummynode1 As New JalmeTra.clsNode, dummynode2 As New JalmeTra.clsNode, dummynode3 As New JalmeTra.clsNode, dummynode4 As New JalmeTra.clsNode, dummynode5 As New JalmeTra.clsNode, dummynode6 As New JalmeTra.clsNode, dummynode7 As New JalmeTra.clsNode

        dummynode1.Name = "ChordStart"
        dummynode1.x = -1
        dummynode1.y = 0
        dummynode1.z = 0

        dummynode2.Name = "ChordEnd"
        dummynode2.x = 1
        dummynode2.y = 0
        dummynode2.z = 0

        oBeamChord.StartNode = dummynode1
        oBeamChord.EndNode = dummynode2

        dummynode3.Name = "DiagonalsStart"
        dummynode3.x = 0
        dummynode3.y = 0
        dummynode3.z = 0

        dummynode4.Name = "Diagonal1End"
        dummynode4.x = -1 / Math.Sqrt(2)
        dummynode4.y = 0
        dummynode4.z = 1 / Math.Sqrt(2)

        oBeamDiagonal1.StartNode = dummynode3
        oBeamDiagonal1.EndNode = dummynode4

        dummynode5.Name = "Diagonal2End"
        dummynode5.x = 1 / Math.Sqrt(2)
        dummynode5.y = 0
        dummynode5.z = 1 / Math.Sqrt(2)

        oBeamDiagonal2.StartNode = dummynode3
        oBeamDiagonal2.EndNode = dummynode5

        dummynode6.Name = "Diagonal3End"
        dummynode6.x = 0
        dummynode6.y = 0
        dummynode6.z = 1

        oBeamVertical3.StartNode = dummynode3
        oBeamVertical3.EndNode = dummynode6

        dummynode7.Name = "Diagonal4End"
        dummynode7.x = 0
        dummynode7.y = 0
        dummynode7.z = -1

        oBeamVertical4.StartNode = dummynode3
        oBeamVertical4.EndNode = dummynode7

        oJoint.JointNode = dummynode3
        SetProperties()
        Updatelanguage()

        TextBoxName.Text = oLanguage.GiveLine(957)

        'Positions of overstressed elements
        AddHandler ResultsPicture1.Paint, AddressOf Me.ResultPicture1_Paint
        AddHandler ResultsPicture2.Paint, AddressOf Me.ResultPicture2_Paint
        AddHandler ResultsPicture3.Paint, AddressOf Me.ResultPicture3_Paint
        AddHandler ResultsPicture4.Paint, AddressOf Me.ResultPicture4_Paint
        ResultsPicture1.Height = 160
        ResultsPicture1.Width = 430
        ResultsPicture2.Height = 160
        ResultsPicture2.Width = 430
        ResultsPicture3.Height = 160
        ResultsPicture3.Width = 430
        ResultsPicture4.Height = 160
        ResultsPicture4.Width = 430
        oDesignModule.ResultsPanel.Controls.Add(ResultsPicture1)
        oDesignModule.ResultsPanel.Controls.Add(ResultsPicture2)
        oDesignModule.ResultsPanel.Controls.Add(ResultsPicture3)
        oDesignModule.ResultsPanel.Controls.Add(ResultsPicture4)

        LabelDiagonal1.Font = New Font(LabelDiagonal1.Font, FontStyle.Bold)
        LabelDiagonal2.Font = New Font(LabelDiagonal1.Font, FontStyle.Bold)
        LabelDiagonal3.Font = New Font(LabelDiagonal1.Font, FontStyle.Bold)
        LabelDiagonal4.Font = New Font(LabelDiagonal1.Font, FontStyle.Bold)
        oDesignModule.ResultsPanel.Controls.Add(LabelDiagonal1)
        oDesignModule.ResultsPanel.Controls.Add(LabelDiagonal2)
        oDesignModule.ResultsPanel.Controls.Add(LabelDiagonal3)
        oDesignModule.ResultsPanel.Controls.Add(LabelDiagonal4)

        oDesignModule.ResultsPanel.Controls.Add(FailImageBF)
        oDesignModule.ResultsPanel.Controls.Add(FailImageCS)
        oDesignModule.ResultsPanel.Controls.Add(FailImageFF)
        oDesignModule.ResultsPanel.Controls.Add(failImageGA)
        oDesignModule.ResultsPanel.Controls.Add(failImageGW)
        oDesignModule.ResultsPanel.Controls.Add(failImagePU)
        oDesignModule.ResultsPanel.Controls.Add(failImageSB)
        oDesignModule.ResultsPanel.Controls.Add(failImageWE)
        oDesignModule.ResultsPanel.Controls.Add(failImageFFO)
        oDesignModule.ResultsPanel.Controls.Add(failImageGB)

        oDesignModule.ResultsPanel.Controls.Add(LabelFailBF)
        oDesignModule.ResultsPanel.Controls.Add(LabelFailCS)
        oDesignModule.ResultsPanel.Controls.Add(LabelFailFF)
        oDesignModule.ResultsPanel.Controls.Add(LabelFailGA)
        oDesignModule.ResultsPanel.Controls.Add(LabelFailGW)
        oDesignModule.ResultsPanel.Controls.Add(LabelFailPU)
        oDesignModule.ResultsPanel.Controls.Add(LabelFailSB)
        oDesignModule.ResultsPanel.Controls.Add(LabelFailWE)

        oDesignModule.ResultsPanel.Controls.Add(LabelFailGB)
        oDesignModule.ResultsPanel.Controls.Add(LabelFailFFO)

        FailImageBF.Image = ImageListFail.Images.Item(0)
        FailImageCS.Image = ImageListFail.Images.Item(1)
        FailImageFF.Image = ImageListFail.Images.Item(2)
        failImageGA.Image = ImageListFail.Images.Item(3)
        failImageGW.Image = ImageListFail.Images.Item(4)
        failImagePU.Image = ImageListFail.Images.Item(5)
        failImageSB.Image = ImageListFail.Images.Item(6)
        failImageWE.Image = ImageListFail.Images.Item(7)

        failImageGB.Image = ImageListFail.Images.Item(8)
        failImageFFO.Image = ImageListFail.Images.Item(9)

        FailImageBF.SizeMode = PictureBoxSizeMode.Normal
        FailImageCS.SizeMode = PictureBoxSizeMode.Normal
        FailImageFF.SizeMode = PictureBoxSizeMode.Normal
        failImageGA.SizeMode = PictureBoxSizeMode.Normal
        failImageGW.SizeMode = PictureBoxSizeMode.Normal
        failImagePU.SizeMode = PictureBoxSizeMode.Normal
        failImageSB.SizeMode = PictureBoxSizeMode.Normal
        failImageWE.SizeMode = PictureBoxSizeMode.Normal
        failImageGB.SizeMode = PictureBoxSizeMode.Normal
        failImageFFO.SizeMode = PictureBoxSizeMode.Normal

        FailImageBF.Size = New Size(New Point(240, 140))
        FailImageCS.Size = New Size(New Point(240, 140))
        FailImageFF.Size = New Size(New Point(240, 140))
        failImageGA.Size = New Size(New Point(240, 140))
        failImageGW.Size = New Size(New Point(240, 140))
        failImagePU.Size = New Size(New Point(240, 140))
        failImageSB.Size = New Size(New Point(240, 140))
        failImageWE.Size = New Size(New Point(240, 140))
        failImageGB.Size = New Size(New Point(240, 140))
        failImageFFO.Size = New Size(New Point(240, 140))

        Updatelanguage()
    End Sub

    Public Sub OpenFile(ByVal szFilename As String)
        Dim oProgressBar As New frmProgressBar
        oProgressBar.MinValue = 0
        oProgressBar.MaxValue = 6
        oProgressBar.Show()

        Using MyFile As New System.IO.StreamReader(szFilename)
            Dim szLine As String = ""

            StaticsUI.LoopUntilFoundLine(MyFile, "<document", True)
            Do
                szLine = MyFile.ReadLine.Trim.ToLower
                If szLine = "<fileversions>" Then
                    oProgressBar.CurrentValue = 1
                    VersionOfOpenedFile = StaticsUI.OpenReadFileVersions(MyFile)
                    If VersionOfOpenedFile > FileVersion Then
                        Dim oMessageFrm As New JalmeTra.MessageForm
                        oMessageFrm.Message = oLanguage.GiveLine(1115)
                        oMessageFrm.ShowDialog()
                        oProgressBar.Close()
                        Exit Sub
                    End If
                ElseIf szLine = "<settings>" Then
                    oProgressBar.CurrentValue = 2
                    OpenReadSettings(MyFile)
                ElseIf szLine = "<members>" Then
                    oProgressBar.CurrentValue = 3
                    OpenReadMembers(MyFile)
                ElseIf szLine = "<loads>" Then
                    oProgressBar.CurrentValue = 4
                    OpenReadloads(MyFile)
                ElseIf szLine = "</document>" Then
                    oProgressBar.CurrentValue = 5
                    Exit Do
                End If
                Application.DoEvents()
            Loop Until MyFile.EndOfStream
        End Using

        Filename = szFilename

        CalculateElement()
        oProgressBar.CurrentValue = 6
        oProgressBar.Close()
        oProgressBar = Nothing
    End Sub

    Private Sub OpenReadMembers(ByVal oFile As IO.StreamReader)
        Dim szLine As String = ""
        Do
            szLine = oFile.ReadLine.Trim
            If szLine.StartsWith("<CHORD ") Then
                szLine = szLine.Replace("<CHORD", "")
                szLine = szLine.Replace("></CHORD>", "")
                If szLine.Trim().EndsWith(">") Then
                    szLine = szLine.Replace(">", "")
                End If
                Dim nrofquotes As Int32 = 0
                Dim oldquotenr As Int32 = 0
                For n As Int32 = 0 To szLine.Length - 1
                    If szLine.Substring(n, 1) = """" Then
                        nrofquotes = nrofquotes + 1
                        If nrofquotes = 2 Then
                            Dim szVar As String() = szLine.Substring(oldquotenr + 1, n - oldquotenr).Split("="c)
                            If szVar(0).ToLower.Trim = "section" Then
                                Dim s1() As String = szVar(1).Split(";"c)
                                Dim szSectionName As String = s1(1).Trim.Replace("""", "")
                                Dim szSectionLibrary As String = s1(0).Trim.Replace("""", "")
                                Dim oSection As New JalmeTra.clsSection(JalmeTra.frmSectionDatabase.MaterialTypes.Steel, szSectionLibrary, szSectionName, "")
                                TextBoxChordSection.Text = szSectionName
                                oBeamChord.Section = oSection
                            ElseIf szVar(0).ToLower.Trim = "material" Then
                                Dim szMaterialName As String = szVar(1).Trim.Replace("""", "")
                                Dim oMaterial As New JalmeTra.clsMaterial(JalmeTra.clsMaterial.MaterialTypes.Steel, szMaterialName)
                                oBeamChord.Material = oMaterial
                                TextBoxChordMaterial.Text = szMaterialName
                            ElseIf szVar(0).ToLower.Trim = "rotationangle" Then
                                Dim nAngle As Double = Convert.ToDouble(szVar(1).Trim.Replace("""", ""), CultureInfo.InvariantCulture)
                                If nAngle > 45 Then
                                    RadioButtonChordH.Checked = True
                                Else
                                    RadioButtonChordV.Checked = True
                                End If
                            End If
                            oldquotenr = n
                            nrofquotes = 0
                        End If
                    End If
                Next
            End If


            If szLine.StartsWith("<DIAGONAL1 ") Then
                szLine = szLine.Replace("<DIAGONAL1", "")
                szLine = szLine.Replace("></DIAGONAL1>", "")
                If szLine.Trim().EndsWith(">") Then
                    szLine = szLine.Replace(">", "")
                End If
                Dim nrofquotes As Int32 = 0
                Dim oldquotenr As Int32 = 0
                For n As Int32 = 0 To szLine.Length - 1
                    If szLine.Substring(n, 1) = """" Then
                        nrofquotes = nrofquotes + 1
                        If nrofquotes = 2 Then
                            Dim szVar As String() = szLine.Substring(oldquotenr + 1, n - oldquotenr).Split("="c)
                            If szVar(0).ToLower.Trim = "section" Then
                                Dim s1() As String = szVar(1).Split(";"c)
                                Dim szSectionName As String = s1(1).Trim.Replace("""", "")
                                Dim szSectionLibrary As String = s1(0).Trim.Replace("""", "")
                                Dim oSection As New JalmeTra.clsSection(JalmeTra.frmSectionDatabase.MaterialTypes.Steel, szSectionLibrary, szSectionName, "")
                                oBeamDiagonal1.Section = oSection
                                TextBoxDiagonal1Section.Text = szSectionName

                            ElseIf szVar(0).ToLower.Trim = "material" Then
                                Dim szMaterialName As String = szVar(1).Trim.Replace("""", "")
                                Dim oMaterial As New JalmeTra.clsMaterial(JalmeTra.clsMaterial.MaterialTypes.Steel, szMaterialName)
                                oBeamDiagonal1.Material = oMaterial
                                TextBoxDiagonal1Material.Text = szMaterialName
                            ElseIf szVar(0).ToLower.Trim = "rotationangle" Then
                                Dim nAngle As Double = Convert.ToDouble(szVar(1).Trim.Replace("""", ""), CultureInfo.InvariantCulture)
                                If nAngle > 45 Then
                                    RadioButtonDiagonal1H.Checked = True
                                Else
                                    RadioButtonDiagonal1V.Checked = True
                                End If
                            ElseIf szVar(0).ToLower.Trim = "theta" Then
                                Dim nTheta As Double = Convert.ToDouble(szVar(1).Trim.Replace("""", ""), CultureInfo.InvariantCulture)
                                TextBoxDigonal1Theta.Text = CStr(nTheta)
                            End If
                            oldquotenr = n
                            nrofquotes = 0
                        End If
                    End If
                Next
            End If

            If szLine.StartsWith("<DIAGONAL2 ") Then
                szLine = szLine.Replace("<DIAGONAL2", "")
                szLine = szLine.Replace("></DIAGONAL2>", "")
                If szLine.Trim().EndsWith(">") Then
                    szLine = szLine.Replace(">", "")
                End If
                Dim nrofquotes As Int32 = 0
                Dim oldquotenr As Int32 = 0
                For n As Int32 = 0 To szLine.Length - 1
                    If szLine.Substring(n, 1) = """" Then
                        nrofquotes = nrofquotes + 1
                        If nrofquotes = 2 Then
                            Dim szVar As String() = szLine.Substring(oldquotenr + 1, n - oldquotenr).Split("="c)
                            If szVar(0).ToLower.Trim = "section" Then
                                Dim s1() As String = szVar(1).Split(";"c)
                                Dim szSectionName As String = s1(1).Trim.Replace("""", "")
                                Dim szSectionLibrary As String = s1(0).Trim.Replace("""", "")
                                Dim oSection As New JalmeTra.clsSection(JalmeTra.frmSectionDatabase.MaterialTypes.Steel, szSectionLibrary, szSectionName, "")
                                oBeamDiagonal2.Section = oSection
                                TextBoxDiagonal2Section.Text = szSectionName

                            ElseIf szVar(0).ToLower.Trim = "material" Then
                                Dim szMaterialName As String = szVar(1).Trim.Replace("""", "")
                                Dim oMaterial As New JalmeTra.clsMaterial(JalmeTra.clsMaterial.MaterialTypes.Steel, szMaterialName)
                                oBeamDiagonal2.Material = oMaterial
                                TextBoxDiagonal2Material.Text = szMaterialName
                            ElseIf szVar(0).ToLower.Trim = "rotationangle" Then
                                Dim nAngle As Double = Convert.ToDouble(szVar(1).Trim.Replace("""", ""), CultureInfo.InvariantCulture)
                                If nAngle > 45 Then
                                    RadioButtonDiagonal2H.Checked = True
                                Else
                                    RadioButtonDiagonal2V.Checked = True
                                End If
                            ElseIf szVar(0).ToLower.Trim = "theta" Then
                                Dim nTheta As Double = Convert.ToDouble(szVar(1).Trim.Replace("""", ""), CultureInfo.InvariantCulture)
                                TextBoxDigonal2Theta.Text = CStr(nTheta)
                            End If
                            oldquotenr = n
                            nrofquotes = 0
                        End If
                    End If
                Next
            End If

            If szLine.StartsWith("<VERTICAL3 ") Then
                szLine = szLine.Replace("<VERTICAL3", "")
                szLine = szLine.Replace("></VERTICAL3>", "")
                If szLine.Trim().EndsWith(">") Then
                    szLine = szLine.Replace(">", "")
                End If
                Dim nrofquotes As Int32 = 0
                Dim oldquotenr As Int32 = 0
                For n As Int32 = 0 To szLine.Length - 1
                    If szLine.Substring(n, 1) = """" Then
                        nrofquotes = nrofquotes + 1
                        If nrofquotes = 2 Then
                            Dim szVar As String() = szLine.Substring(oldquotenr + 1, n - oldquotenr).Split("="c)
                            If szVar(0).ToLower.Trim = "section" Then
                                Dim s1() As String = szVar(1).Split(";"c)
                                Dim szSectionName As String = s1(1).Trim.Replace("""", "")
                                Dim szSectionLibrary As String = s1(0).Trim.Replace("""", "")
                                Dim oSection As New JalmeTra.clsSection(JalmeTra.frmSectionDatabase.MaterialTypes.Steel, szSectionLibrary, szSectionName, "")
                                oBeamVertical3.Section = oSection
                                TextBoxVertical3Section.Text = szSectionName

                            ElseIf szVar(0).ToLower.Trim = "material" Then
                                Dim szMaterialName As String = szVar(1).Trim.Replace("""", "")
                                Dim oMaterial As New JalmeTra.clsMaterial(JalmeTra.clsMaterial.MaterialTypes.Steel, szMaterialName)
                                oBeamVertical3.Material = oMaterial
                                TextBoxVertical3Material.Text = szMaterialName
                            ElseIf szVar(0).ToLower.Trim = "rotationangle" Then
                                Dim nAngle As Double = Convert.ToDouble(szVar(1).Trim.Replace("""", ""), CultureInfo.InvariantCulture)
                                If nAngle > 45 Then
                                    RadioButtonVertical3H.Checked = True
                                Else
                                    RadioButtonVertical3V.Checked = True
                                End If
                            ElseIf szVar(0).ToLower.Trim = "theta" Then
                                Dim nTheta As Double = Convert.ToDouble(szVar(1).Trim.Replace("""", ""), CultureInfo.InvariantCulture)
                                TextBoxVertical3Theta.Text = CStr(nTheta)
                            End If
                            oldquotenr = n
                            nrofquotes = 0
                        End If
                    End If
                Next
            End If

            If szLine.StartsWith("<VERTICAL4 ") Then
                szLine = szLine.Replace("<VERTICAL4", "")
                szLine = szLine.Replace("></VERTICAL4>", "")
                If szLine.Trim().EndsWith(">") Then
                    szLine = szLine.Replace(">", "")
                End If
                Dim nrofquotes As Int32 = 0
                Dim oldquotenr As Int32 = 0
                For n As Int32 = 0 To szLine.Length - 1
                    If szLine.Substring(n, 1) = """" Then
                        nrofquotes = nrofquotes + 1
                        If nrofquotes = 2 Then
                            Dim szVar As String() = szLine.Substring(oldquotenr + 1, n - oldquotenr).Split("="c)
                            If szVar(0).ToLower.Trim = "section" Then
                                Dim s1() As String = szVar(1).Split(";"c)
                                Dim szSectionName As String = s1(1).Trim.Replace("""", "")
                                Dim szSectionLibrary As String = s1(0).Trim.Replace("""", "")
                                Dim oSection As New JalmeTra.clsSection(JalmeTra.frmSectionDatabase.MaterialTypes.Steel, szSectionLibrary, szSectionName, "")
                                oBeamVertical4.Section = oSection
                                TextBoxVertical4Section.Text = szSectionName

                            ElseIf szVar(0).ToLower.Trim = "material" Then
                                Dim szMaterialName As String = szVar(1).Trim.Replace("""", "")
                                Dim oMaterial As New JalmeTra.clsMaterial(JalmeTra.clsMaterial.MaterialTypes.Steel, szMaterialName)
                                oBeamVertical4.Material = oMaterial
                                TextBoxVertical4Material.Text = szMaterialName
                            ElseIf szVar(0).ToLower.Trim = "rotationangle" Then
                                Dim nAngle As Double = Convert.ToDouble(szVar(1).Trim.Replace("""", ""), CultureInfo.InvariantCulture)
                                If nAngle > 45 Then
                                    RadioButtonVertical4H.Checked = True
                                Else
                                    RadioButtonVertical4V.Checked = True
                                End If
                            ElseIf szVar(0).ToLower.Trim = "theta" Then
                                Dim nTheta As Double = Convert.ToDouble(szVar(1).Trim.Replace("""", ""), CultureInfo.InvariantCulture)
                                TextBoxVertical4Theta.Text = CStr(nTheta)
                            End If
                            oldquotenr = n
                            nrofquotes = 0
                        End If
                    End If
                Next
            End If
        Loop Until szLine = "</MEMBERS>" Or oFile.EndOfStream


    End Sub

End Class
