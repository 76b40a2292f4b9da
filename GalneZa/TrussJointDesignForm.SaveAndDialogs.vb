' Saves the truss joint form's settings, member data and member loads to a line-based XML-style
' text file, and reads the settings and loads sections back into the controls and load objects. It
' also opens the load, report and language dialogs. SaveFile writes each element's attributes on
' one line as Key="value" pairs, and both readers depend on that layout: each scans a line for
' pairs of double quotes, splits the text between them on '=' and acts on the lower-cased key.
' Numbers are written with ',' replaced by '.' and parsed back with the invariant culture, so a
' file saved under one regional setting opens under another. Each reader takes lines from the
' StreamReader it is given until its own closing tag, so the caller decides which section each one
' reads. The dialog methods pass the form's load objects and joint to the load form and report
' window, and Updatelanguage reloads the captions from the language table.
Imports JalmeTra
Imports Steel

Partial Public Class TrussJointDesignForm
    Inherits System.Windows.Forms.UserControl

#Region "Private Members"

#End Region

#Region "constructors"

#Region "general Methods"

    ''' <summary>
    '''     Reads all the loads for all members
    ''' </summary>
    ''' <param name="oFile">the file where is to be read</param>
    ''' <remarks></remarks>
    Private Sub OpenReadloads(ByVal oFile As System.IO.StreamReader)
        ' Reads lines from the reader's current position until a line equals </LOADS> or the
        ' stream ends. The body runs before that test, so the caller must leave at least one
        ' unread line; otherwise ReadLine returns Nothing and Trim throws. A line that starts with
        ' none of the five member tags is skipped.
        Dim szLine = ""

        Do
            szLine = oFile.ReadLine().Trim
            ' The space in the prefix stops a closing tag, or a tag whose name only begins with
            ' CHORD, from matching. Once a block strips its tag, the line no longer starts with
            ' '<', so at most one of the five blocks handles a line.
            If szLine.StartsWith("<CHORD ") Then
                ' Removing the tag name leaves only the attribute text with a leading space, for
                ' example ` FX="1.5" MY="2" ...`.
                szLine = szLine.Replace("<CHORD", "")
                szLine = szLine.Replace("></CHORD>", "")
                ' SaveFile ends load lines with "></CHORD >", which has a space before '>', so the
                ' exact replace above does not match. This step removes every '>' instead. The
                ' leftover "</CHORD" text lies after the last quote, so the pair scan never
                ' reaches it.
                If szLine.Trim.EndsWith(">") Then
                    szLine = szLine.Replace(">", "")
                End If
                ' iQuoationCount counts quotes within the current pair. iStartPos holds the index
                ' of the previous pair's closing quote, and starts at 0, the leading space.
                Dim iQuoationCount As Integer = 0
                Dim iStartPos As Integer = 0

                ' Every second quote closes a Key="value" pair. For ` FX="1.5" MY="2"` the quotes
                ' are at 4 and 8, so Substring(1, 8) gives FX="1.5". iStartPos then becomes 8, and
                ' the next pair is taken from index 9 as ` MY="2"`; Trim removes its leading
                ' space.
                For i = 0 To szLine.Length - 1
                    If szLine.Substring(i, 1) = Chr(34) Then
                        iQuoationCount += 1
                        If iQuoationCount = 2 Then
                            Dim oValues() As String
                            ' Only the text between the first and second '=' is used as the value.
                            ' A value containing '=' is therefore cut short, and a double quote
                            ' inside a value would be taken as the end of the pair.
                            oValues = szLine.Substring(iStartPos + 1, i - iStartPos).Split("=")

                            ' Keys are compared in lower case, so the upper-case FX and MY that
                            ' SaveFile writes still match. Unknown keys are ignored. The chord
                            ' accepts only Fx and My, the same two components SaveFile writes for
                            ' it.
                            If oValues(0).ToLower.Trim = "fx" Then
                                Dim FX As Double = Convert.ToDouble(oValues(1).Trim().Replace(Chr(34), ""), System.Globalization.CultureInfo.InvariantCulture)
                                oChordLoad.SetComponent(clsPointLoad.enmNodalLoadComponents.Fx, FX)

                            ElseIf oValues(0).ToLower.Trim = "my" Then
                                Dim My As Double = Convert.ToDouble(oValues(1).Trim().Replace(Chr(34), ""), System.Globalization.CultureInfo.InvariantCulture)
                                oChordLoad.SetComponent(clsPointLoad.enmNodalLoadComponents.My, My)

                            End If
                            ' Resetting here makes the next quote start a new pair. The closing
                            ' quote's index becomes the start of the next key.
                            iStartPos = i
                            iQuoationCount = 0
                        End If
                    End If
                Next
            End If

            ' Same scan as the chord, but it also accepts Mz. The parsing is repeated for each of
            ' the five members, so any change to the line format has to be made in every block.
            If szLine.StartsWith("<DIAGONAL1 ") Then
                szLine = szLine.Replace("<DIAGONAL1", "")
                szLine = szLine.Replace("></DIAGONAL1>", "")
                If szLine.Trim.EndsWith(">") Then
                    szLine = szLine.Replace(">", "")
                End If
                Dim iQuoationCount As Integer = 0
                Dim iStartPos As Integer = 0

                For i = 0 To szLine.Length - 1
                    If szLine.Substring(i, 1) = Chr(34) Then
                        iQuoationCount += 1
                        If iQuoationCount = 2 Then
                            Dim oValues() As String
                            oValues = szLine.Substring(iStartPos + 1, i - iStartPos).Split("=")

                            If oValues(0).ToLower.Trim = "fx" Then
                                Dim FX As Double = Convert.ToDouble(oValues(1).Trim().Replace(Chr(34), ""), System.Globalization.CultureInfo.InvariantCulture)
                                oDiagonal1Load.SetComponent(clsPointLoad.enmNodalLoadComponents.Fx, FX)

                            ElseIf oValues(0).ToLower.Trim = "my" Then
                                Dim My As Double = Convert.ToDouble(oValues(1).Trim().Replace(Chr(34), ""), System.Globalization.CultureInfo.InvariantCulture)
                                oDiagonal1Load.SetComponent(clsPointLoad.enmNodalLoadComponents.My, My)

                            ElseIf oValues(0).ToLower.Trim = "mz" Then
                                Dim Mz As Double = Convert.ToDouble(oValues(1).Trim().Replace(Chr(34), ""), System.Globalization.CultureInfo.InvariantCulture)
                                oDiagonal1Load.SetComponent(clsPointLoad.enmNodalLoadComponents.Mz, Mz)

                            End If
                            iStartPos = i
                            iQuoationCount = 0
                        End If
                    End If
                Next
            End If

            ' Diagonal 2 takes Fx, My and Mz into oDiagonal2Load, with the same pair scan and
            ' invariant-culture parsing.
            If szLine.StartsWith("<DIAGONAL2 ") Then
                szLine = szLine.Replace("<DIAGONAL2", "")
                szLine = szLine.Replace("></DIAGONAL2>", "")
                If szLine.Trim.EndsWith(">") Then
                    szLine = szLine.Replace(">", "")
                End If
                Dim iQuoationCount As Integer = 0
                Dim iStartPos As Integer = 0

                For i = 0 To szLine.Length - 1
                    If szLine.Substring(i, 1) = Chr(34) Then
                        iQuoationCount += 1
                        If iQuoationCount = 2 Then
                            Dim oValues() As String
                            oValues = szLine.Substring(iStartPos + 1, i - iStartPos).Split("=")

                            If oValues(0).ToLower.Trim = "fx" Then
                                Dim FX As Double = Convert.ToDouble(oValues(1).Trim().Replace(Chr(34), ""), System.Globalization.CultureInfo.InvariantCulture)
                                oDiagonal2Load.SetComponent(clsPointLoad.enmNodalLoadComponents.Fx, FX)

                            ElseIf oValues(0).ToLower.Trim = "my" Then
                                Dim My As Double = Convert.ToDouble(oValues(1).Trim().Replace(Chr(34), ""), System.Globalization.CultureInfo.InvariantCulture)
                                oDiagonal2Load.SetComponent(clsPointLoad.enmNodalLoadComponents.My, My)

                            ElseIf oValues(0).ToLower.Trim = "mz" Then
                                Dim Mz As Double = Convert.ToDouble(oValues(1).Trim().Replace(Chr(34), ""), System.Globalization.CultureInfo.InvariantCulture)
                                oDiagonal2Load.SetComponent(clsPointLoad.enmNodalLoadComponents.Mz, Mz)

                            End If
                            iStartPos = i
                            iQuoationCount = 0
                        End If
                    End If
                Next
            End If

            ' Vertical 3 uses the same three keys. Unrecognised keys on the line are passed over
            ' without error.
            If szLine.StartsWith("<VERTICAL3 ") Then
                szLine = szLine.Replace("<VERTICAL3", "")
                szLine = szLine.Replace("></VERTICAL3>", "")
                If szLine.Trim.EndsWith(">") Then
                    szLine = szLine.Replace(">", "")
                End If
                Dim iQuoationCount As Integer = 0
                Dim iStartPos As Integer = 0

                For i = 0 To szLine.Length - 1
                    If szLine.Substring(i, 1) = Chr(34) Then
                        iQuoationCount += 1
                        If iQuoationCount = 2 Then
                            Dim oValues() As String
                            oValues = szLine.Substring(iStartPos + 1, i - iStartPos).Split("=")

                            If oValues(0).ToLower.Trim = "fx" Then
                                Dim FX As Double = Convert.ToDouble(oValues(1).Trim().Replace(Chr(34), ""), System.Globalization.CultureInfo.InvariantCulture)
                                oVertical3Load.SetComponent(clsPointLoad.enmNodalLoadComponents.Fx, FX)

                            ElseIf oValues(0).ToLower.Trim = "my" Then
                                Dim My As Double = Convert.ToDouble(oValues(1).Trim().Replace(Chr(34), ""), System.Globalization.CultureInfo.InvariantCulture)
                                oVertical3Load.SetComponent(clsPointLoad.enmNodalLoadComponents.My, My)
                            ElseIf oValues(0).ToLower.Trim = "mz" Then
                                Dim Mz As Double = Convert.ToDouble(oValues(1).Trim().Replace(Chr(34), ""), System.Globalization.CultureInfo.InvariantCulture)
                                oVertical3Load.SetComponent(clsPointLoad.enmNodalLoadComponents.Mz, Mz)

                            End If
                            iStartPos = i
                            iQuoationCount = 0
                        End If
                    End If
                Next
            End If

            ' Vertical 4 is the last block. A line with this tag that appears before </LOADS> also
            ' overwrites any values set by earlier lines for the same member.
            If szLine.StartsWith("<VERTICAL4 ") Then
                szLine = szLine.Replace("<VERTICAL4", "")
                szLine = szLine.Replace("></VERTICAL4>", "")
                If szLine.Trim.EndsWith(">") Then
                    szLine = szLine.Replace(">", "")
                End If
                Dim iQuoationCount As Integer = 0
                Dim iStartPos As Integer = 0

                For i = 0 To szLine.Length - 1
                    If szLine.Substring(i, 1) = Chr(34) Then
                        iQuoationCount += 1
                        If iQuoationCount = 2 Then
                            Dim oValues() As String
                            oValues = szLine.Substring(iStartPos + 1, i - iStartPos).Split("=")

                            If oValues(0).ToLower.Trim = "fx" Then
                                Dim FX As Double = Convert.ToDouble(oValues(1).Trim().Replace(Chr(34), ""), System.Globalization.CultureInfo.InvariantCulture)
                                oVertical4Load.SetComponent(clsPointLoad.enmNodalLoadComponents.Fx, FX)

                            ElseIf oValues(0).ToLower.Trim = "my" Then
                                Dim My As Double = Convert.ToDouble(oValues(1).Trim().Replace(Chr(34), ""), System.Globalization.CultureInfo.InvariantCulture)
                                oVertical4Load.SetComponent(clsPointLoad.enmNodalLoadComponents.My, My)

                            ElseIf oValues(0).ToLower.Trim = "mz" Then
                                Dim Mz As Double = Convert.ToDouble(oValues(1).Trim().Replace(Chr(34), ""), System.Globalization.CultureInfo.InvariantCulture)
                                oVertical4Load.SetComponent(clsPointLoad.enmNodalLoadComponents.Mz, Mz)

                            End If
                            iStartPos = i
                            iQuoationCount = 0
                        End If
                    End If
                Next
            End If
        Loop Until szLine = "</LOADS>" Or oFile.EndOfStream

    End Sub

    ''' <summary>
    '''     Reads all the generic calculation settings
    ''' </summary>
    ''' <param name="oFile">the file where is to be read</param>
    ''' <remarks></remarks>
    Private Sub OpenReadSettings(ByVal oFile As System.IO.StreamReader)

        ' Uses the same line-based quote-pair scan as OpenReadloads, stopping at </SETTINGS> or
        ' the end of the stream, and it also needs at least one unread line. The values go
        ' straight into the element check boxes and the general text boxes and radio buttons.
        Dim szLine = ""

        Do
            szLine = oFile.ReadLine().Trim
            ' SaveFile writes this line without a closing '>' and puts </ELEMENTS> on the next
            ' line. That next line matches no prefix and is skipped, so all element flags must
            ' stay on this one line.
            If szLine.StartsWith("<ELEMENTS ") Then
                'read member lengths data
                szLine = szLine.Replace("<ELEMENTS", "")
                szLine = szLine.Replace("></ELEMENTS>", "")
                If szLine.Trim.EndsWith(">") Then
                    szLine = szLine.Replace(">", "")
                End If
                Dim iQuoationCount As Integer = 0
                Dim iStartPos As Integer = 0

                For i = 0 To szLine.Length - 1
                    If szLine.Substring(i, 1) = Chr(34) Then
                        iQuoationCount += 1
                        If iQuoationCount = 2 Then
                            Dim oValues() As String
                            oValues = szLine.Substring(iStartPos + 1, i - iStartPos).Split("=")

                            If oValues(0).ToLower.Trim = "diagonal1" Then
                                ' Convert.ToBoolean accepts the True/False text produced by
                                ' Boolean.ToString, in any case. Any other text throws
                                ' FormatException.
                                Dim iValue As Boolean = Convert.ToBoolean(oValues(1).Trim().Replace(Chr(34), ""))
                                CheckBoxDiagonal1.Checked = iValue

                            ElseIf oValues(0).ToLower.Trim = "diagonal2" Then
                                Dim iValue As Boolean = Convert.ToBoolean(oValues(1).Trim().Replace(Chr(34), ""))
                                CheckBoxDiagonal2.Checked = iValue

                            ElseIf oValues(0).ToLower.Trim = "vertical3" Then
                                Dim iValue As Boolean = Convert.ToBoolean(oValues(1).Trim().Replace(Chr(34), ""))
                                CheckBoxVertical3.Checked = iValue

                            ElseIf oValues(0).ToLower.Trim = "vertical4" Then
                                Dim iValue As Boolean = Convert.ToBoolean(oValues(1).Trim().Replace(Chr(34), ""))
                                CheckBoxVertical4.Checked = iValue

                            End If

                            iStartPos = i
                            iQuoationCount = 0
                        End If
                    End If
                Next
            End If
            ' GENERAL holds the joint name, the gap/overlap choice and the dimensions. Keys not
            ' listed below are ignored, as in the element block.
            If szLine.StartsWith("<GENERAL ") Then
                'read common settings
                szLine = szLine.Replace("<GENERAL", "")
                szLine = szLine.Replace("></GENERAL>", "")
                If szLine.Trim.EndsWith(">") Then
                    szLine = szLine.Replace(">", "")
                End If
                Dim iQuoationCount As Integer = 0
                Dim iStartPos As Integer = 0

                For i = 0 To szLine.Length - 1
                    If szLine.Substring(i, 1) = Chr(34) Then
                        iQuoationCount += 1
                        If iQuoationCount = 2 Then
                            Dim oValues() As String
                            oValues = szLine.Substring(iStartPos + 1, i - iStartPos).Split("=")

                            If oValues(0).ToLower.Trim = "name" Then
                                ' The name is taken as the raw text between the quotes, with no
                                ' number parsing.
                                Dim iValue As String = Convert.ToString(oValues(1).Trim().Trim().Replace(Chr(34), ""))
                                TextBoxName.Text = iValue

                            ElseIf oValues(0).ToLower.Trim = "gap" Then
                                ' The value is parsed with the invariant culture and then assigned
                                ' to Text through VB's implicit Double-to-String conversion, which
                                ' uses the current culture. So 0.5 in the file shows as 0,5 on a
                                ' system that uses a decimal comma.
                                Dim iValue As Double = Convert.ToDouble(oValues(1).Trim().Replace(Chr(34), ""), System.Globalization.CultureInfo.InvariantCulture)
                                TextBoxGap.Text = iValue

                            ElseIf oValues(0).ToLower.Trim = "overlap" Then
                                Dim iValue As Double = Convert.ToDouble(oValues(1).Trim().Replace(Chr(34), ""), System.Globalization.CultureInfo.InvariantCulture)
                                TextBoxOverlap.Text = iValue

                            ElseIf oValues(0).ToLower.Trim = "gapjoint" Then
                                ' True selects the gap radio button and False selects overlap.
                                ' Only the chosen button is set here.
                                If Convert.ToBoolean(oValues(1).Trim().Replace(Chr(34), "")) Then
                                    RadioButtonGap.Checked = True
                                Else
                                    RadioButtonOverlap.Checked = True
                                End If

                            ElseIf oValues(0).ToLower.Trim = "welda" Then
                                ' Same invariant parse and current-culture display as the gap and
                                ' overlap values.
                                Dim iValue As Double = Convert.ToDouble(oValues(1).Trim().Replace(Chr(34), ""), System.Globalization.CultureInfo.InvariantCulture)
                                TextBoxWelda.Text = iValue

                            End If

                            iStartPos = i
                            iQuoationCount = 0
                        End If
                    End If
                Next


            End If
        Loop Until szLine = "</SETTINGS>" Or oFile.EndOfStream

    End Sub

    ''' <summary>
    '''     Saves the file into an xml config file
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SaveFile()
        ' Writes to the path held in Filename, which the overload below updates after each
        ' completed save.
        SaveFile(Filename)
    End Sub

    ''' <summary>
    '''     Saves the file into an xml config file
    ''' </summary>
    ''' <param name="szFileName">the file where is to be written</param>
    ''' <remarks></remarks>
    Public Sub SaveFile(ByVal szFileName As String)
        ' A StreamWriter opened with a path creates or truncates the file and writes UTF-8, which
        ' matches the encoding declared in the header line.
        Using oFile As New System.IO.StreamWriter(szFileName)
            oFile.WriteLine("<?xml version=" & Chr(34) & "1.0" & Chr(34) & " encoding='UTF-8'?>")
            oFile.WriteLine("<DOCUMENT Type=" & """" & "TrussJoint" & """" & " >")

            'file versions
            oFile.WriteLine("<FILEVERSIONS>")
            ' Any decimal comma in the version text becomes a point, as with the other numbers
            ' below, so the file reads the same under any regional setting.
            oFile.WriteLine("<FILEVERSION Version=" & """" & FileVersion.ToString.Replace(",", ".") & """" & "></FILEVERSION>")
            oFile.WriteLine("</FILEVERSIONS>")

            'settings for calculations
            oFile.WriteLine("<SETTINGS>")
            ' Each element's attributes go on a single line as space-separated Key="value" pairs,
            ' the layout the readers' quote-pair scan depends on. This line has no closing '>',
            ' and its end tag follows on the next line.
            Dim szLine = "<ELEMENTS "

            szLine &= "Diagonal1=" & """" & CheckBoxDiagonal1.Checked.ToString & """" & " "
            szLine &= "Diagonal2=" & """" & CheckBoxDiagonal2.Checked.ToString & """" & " "
            szLine &= "Vertical3=" & """" & CheckBoxVertical3.Checked.ToString & """" & " "
            szLine &= "Vertical4=" & """" & CheckBoxVertical4.Checked.ToString & """" & " "
            oFile.WriteLine(szLine)
            oFile.WriteLine("</ELEMENTS>")

            szLine = "<GENERAL "
            ' The name is written exactly as typed. A double quote in it would end the value early
            ' when OpenReadSettings scans the line.
            szLine &= "Name=" & """" & TextBoxName.Text.ToString & """" & " "
            ' Records which radio button is checked. OpenReadSettings selects overlap whenever it
            ' reads False.
            szLine &= "GapJoint=" & """" & RadioButtonGap.Checked.ToString & """" & " "
            ' Text box values are stored as typed, with only ',' replaced by '.'. For example, 1,5
            ' becomes 1.5, which the reader then parses with the invariant culture.
            szLine &= "Gap=" & """" & TextBoxGap.Text.ToString.Replace(",", ".") & """" & " "
            szLine &= "Overlap=" & """" & TextBoxOverlap.Text.ToString.Replace(",", ".") & """" & " "
            szLine &= "Welda=" & """" & TextBoxWelda.Text.ToString.Replace(",", ".") & """" & " "
            oFile.WriteLine(szLine)
            oFile.WriteLine("</GENERAL>")

            oFile.WriteLine("</SETTINGS>")

            'settings for member loads
            oFile.WriteLine("<MEMBERS>")

            'chord
            szLine = "<CHORD "
            ' The MEMBERS section stores each member's material name, its section and its rotation
            ' angle. The diagonals and verticals also store the text of their Theta box.
            szLine &= "Material=" & """" & oBeamChord.Material.Name.ToString & """" & " "
            ' Group and section name are joined with ';' inside one quoted value, so anything
            ' reading it must split on ';' to get both back.
            szLine &= "Section=" & """" & oBeamChord.Section.GroupName & ";" & oBeamChord.Section.Name & """" & " "
            szLine &= "RotationAngle=" & """" & oBeamChord.RotationAngle.ToString.Replace(",", ".") & """" & " "
            ' Unlike the ELEMENTS and GENERAL lines, each member line closes with its end tag on
            ' the same line.
            szLine = szLine & "></CHORD>"
            oFile.WriteLine(szLine)

            'diagonal1
            szLine = "<DIAGONAL1 "
            szLine &= "Material=" & """" & oBeamDiagonal1.Material.Name.ToString & """" & " "
            szLine &= "Section=" & """" & oBeamDiagonal1.Section.GroupName & ";" & oBeamDiagonal1.Section.Name & """" & " "
            szLine &= "RotationAngle=" & """" & oBeamDiagonal1.RotationAngle.ToString.Replace(",", ".") & """" & " "
            szLine &= "Theta=" & """" & TextBoxDigonal1Theta.Text.ToString.Replace(",", ".") & """" & " "
            szLine = szLine & "></DIAGONAL1>"

            oFile.WriteLine(szLine)

            'diagonal2
            szLine = "<DIAGONAL2 "
            szLine &= "Material=" & """" & oBeamDiagonal2.Material.Name.ToString & """" & " "
            szLine &= "Section=" & """" & oBeamDiagonal2.Section.GroupName & ";" & oBeamDiagonal2.Section.Name & """" & " "
            szLine &= "RotationAngle=" & """" & oBeamDiagonal2.RotationAngle.ToString.Replace(",", ".") & """" & " "
            szLine &= "Theta=" & """" & TextBoxDigonal2Theta.Text.ToString.Replace(",", ".") & """" & " "
            szLine = szLine & "></DIAGONAL2>"

            oFile.WriteLine(szLine)

            'vertical 3
            szLine = "<VERTICAL3 "
            szLine &= "Material=" & """" & oBeamVertical3.Material.Name.ToString & """" & " "
            szLine &= "Section=" & """" & oBeamVertical3.Section.GroupName & ";" & oBeamVertical3.Section.Name & """" & " "
            szLine &= "RotationAngle=" & """" & oBeamVertical3.RotationAngle.ToString.Replace(",", ".") & """" & " "
            szLine &= "Theta=" & """" & TextBoxVertical3Theta.Text.ToString.Replace(",", ".") & """" & " "
            szLine = szLine & "></VERTICAL3>"

            oFile.WriteLine(szLine)

            'vertical 4
            szLine = "<VERTICAL4 "
            szLine &= "Material=" & """" & oBeamVertical4.Material.Name.ToString & """" & " "
            szLine &= "Section=" & """" & oBeamVertical4.Section.GroupName & ";" & oBeamVertical4.Section.Name & """" & " "
            szLine &= "RotationAngle=" & """" & oBeamVertical4.RotationAngle.ToString.Replace(",", ".") & """" & " "
            szLine &= "Theta=" & """" & TextBoxVertical4Theta.Text.ToString.Replace(",", ".") & """" & " "
            szLine = szLine & "></VERTICAL4>"

            oFile.WriteLine(szLine)

            oFile.WriteLine("</MEMBERS>")

            'settings for loads
            oFile.WriteLine("<LOADS>")

            'chord
            szLine = "<CHORD "
            ' The chord load line stores only Fx and My, the two components OpenReadloads accepts
            ' for the chord. The other four members also store Mz.
            szLine &= "FX=" & """" & oChordLoad.GetComponent(clsPointLoad.enmNodalLoadComponents.Fx).ToString.Replace(",", ".") & """" & " "
            szLine &= "MY=" & """" & oChordLoad.GetComponent(clsPointLoad.enmNodalLoadComponents.My).ToString.Replace(",", ".") & """" & " "
            ' The end tag has a space before '>', so OpenReadloads removes it with its
            ' strip-every-'>' step rather than the exact end-tag replace.
            szLine = szLine & "></CHORD >"
            oFile.WriteLine(szLine)

            'diagonal1
            szLine = "<DIAGONAL1 "
            szLine &= "FX=" & """" & oDiagonal1Load.GetComponent(clsPointLoad.enmNodalLoadComponents.Fx).ToString.Replace(",", ".") & """" & " "
            szLine &= "MY=" & """" & oDiagonal1Load.GetComponent(clsPointLoad.enmNodalLoadComponents.My).ToString.Replace(",", ".") & """" & " "
            szLine &= "MZ=" & """" & oDiagonal1Load.GetComponent(clsPointLoad.enmNodalLoadComponents.Mz).ToString.Replace(",", ".") & """" & " "
            szLine = szLine & "></DIAGONAL1  >"

            oFile.WriteLine(szLine)

            'diagonal2
            szLine = "<DIAGONAL2 "
            szLine &= "FX=" & """" & oDiagonal2Load.GetComponent(clsPointLoad.enmNodalLoadComponents.Fx).ToString.Replace(",", ".") & """" & " "
            szLine &= "MY=" & """" & oDiagonal2Load.GetComponent(clsPointLoad.enmNodalLoadComponents.My).ToString.Replace(",", ".") & """" & " "
            szLine &= "MZ=" & """" & oDiagonal2Load.GetComponent(clsPointLoad.enmNodalLoadComponents.Mz).ToString.Replace(",", ".") & """" & " "
            szLine = szLine & "></DIAGONAL2  >"

            oFile.WriteLine(szLine)

            'vertical 3
            szLine = "<VERTICAL3 "
            szLine &= "FX=" & """" & oVertical3Load.GetComponent(clsPointLoad.enmNodalLoadComponents.Fx).ToString.Replace(",", ".") & """" & " "
            szLine &= "MY=" & """" & oVertical3Load.GetComponent(clsPointLoad.enmNodalLoadComponents.My).ToString.Replace(",", ".") & """" & " "
            szLine &= "MZ=" & """" & oVertical3Load.GetComponent(clsPointLoad.enmNodalLoadComponents.Mz).ToString.Replace(",", ".") & """" & " "
            szLine = szLine & "></VERTICAL3  >"

            oFile.WriteLine(szLine)

            'vertical 4
            szLine = "<VERTICAL4 "
            szLine &= "FX=" & """" & oVertical4Load.GetComponent(clsPointLoad.enmNodalLoadComponents.Fx).ToString.Replace(",", ".") & """" & " "
            szLine &= "MY=" & """" & oVertical4Load.GetComponent(clsPointLoad.enmNodalLoadComponents.My).ToString.Replace(",", ".") & """" & " "
            szLine &= "MZ=" & """" & oVertical4Load.GetComponent(clsPointLoad.enmNodalLoadComponents.Mz).ToString.Replace(",", ".") & """" & " "
            szLine = szLine & "></VERTICAL4  >"

            oFile.WriteLine(szLine)

            ' OpenReadloads stops at this exact text, and </SETTINGS> ends OpenReadSettings in the
            ' same way. Both closers must stay alone on their lines, since the readers compare the
            ' whole trimmed line.
            oFile.WriteLine("</LOADS>")

            oFile.WriteLine("</DOCUMENT>")
            oFile.Close()
        End Using
        ' Filename changes only after everything has been written. If the writer throws, the
        ' exception leaves the method before this line and the previous Filename is kept.
        Filename = szFileName
    End Sub

    ''' <summary>
    '''     Closes all the modal dialogs
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CloseDialogs()
        ' The load form is hidden, not disposed, so ShowLoadForm can show the same instance again.
        oLoadForm.Hide()
    End Sub

    ''' <summary>
    '''     Shows the loads dialog
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ShowLoadForm()
        ' The dialog receives the five load objects that SaveFile writes and OpenReadloads fills,
        ' and it gets them before it is shown.
        oLoadForm.oDiagonal1Load = oDiagonal1Load
        oLoadForm.oDiagonal2Load = oDiagonal2Load
        oLoadForm.oVertical3Load = oVertical3Load
        oLoadForm.oVertical4Load = oVertical4Load
        oLoadForm.oChordLoad = oChordLoad
        ' Show is modeless and returns at once, so CalculateElement runs right after the dialog
        ' appears, not after the user has edited the loads.
        oLoadForm.Show()
        CalculateElement()

    End Sub

    ''' <summary>
    '''     Shows the report dialog
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ShowReport()
        Dim oReportDialog As DesignModuleReport

        ' The name is copied from the text box before Calculate, so the run uses the name
        ' currently shown.
        oJoint.Name = TextBoxName.Text

        oJoint.Calculate(True)
        oReportDialog = New DesignModuleReport
        ' ReportPath is read after Calculate(True) has run, so the viewer receives the path as it
        ' stands after that calculation.
        oReportDialog.HTMLFile = oJoint.ReportPath
        ' ShowDialog blocks until the report window closes. The dialog is disposed explicitly
        ' afterwards because a form shown modally is not disposed when it closes.
        oReportDialog.ShowDialog()
        oReportDialog.Dispose()
    End Sub

    ''' <summary>
    '''     Updates the dlanguage of the componment
    ''' </summary>
    ''' <remarks>Updates the dlanguage of the componment and global variables
    ''' </remarks>
    Public Sub Updatelanguage()
        'update  all the controls
        ButtonChordSelectMaterial.Text = oLanguage.GiveLine(10)
        ' Each caption is fetched by index from oLanguage, so controls sharing an index, such as
        ' the material and section buttons here, show identical text. Changing an index changes
        ' every control that uses it.
        ButtonDiagonal1SelectMaterial.Text = oLanguage.GiveLine(10)
        ButtonDiagonal2SelectMaterial.Text = oLanguage.GiveLine(10)
        ButtonDVertical3SelectMaterial.Text = oLanguage.GiveLine(10)
        ButtonVertical4SelectMaterial.Text = oLanguage.GiveLine(10)

        ButtonChordSelectSection.Text = oLanguage.GiveLine(10)
        ButtonDiagonal1SelectSection.Text = oLanguage.GiveLine(10)
        ButtonDiagonal2SelectSection.Text = oLanguage.GiveLine(10)
        ButtonVertical3SelectSection.Text = oLanguage.GiveLine(10)
        ButtonVertical4SelectSection.Text = oLanguage.GiveLine(10)


        ' All section labels share one index and all material labels another, so the five member
        ' panels stay labelled alike.
        LabelSection0.Text = oLanguage.GiveLine(8)
        LabelSection1.Text = oLanguage.GiveLine(8)
        LabelSection2.Text = oLanguage.GiveLine(8)
        LabelSection3.Text = oLanguage.GiveLine(8)
        LabelSection4.Text = oLanguage.GiveLine(8)
        LabelMaterial0.Text = oLanguage.GiveLine(9)
        LabelMaterial1.Text = oLanguage.GiveLine(9)
        LabelMaterial2.Text = oLanguage.GiveLine(9)
        LabelMaterial3.Text = oLanguage.GiveLine(9)
        LabelMaterial4.Text = oLanguage.GiveLine(9)

        GroupboxParameters.Text = oLanguage.GiveLine(741)
        RadioButtonGap.Text = oLanguage.GiveLine(738)
        RadioButtonOverlap.Text = oLanguage.GiveLine(739)
        LabelWeld.Text = oLanguage.GiveLine(740)
        LabelName.Text = oLanguage.GiveLine(493)
        ' Member captions combine a shared text from the table with the member number (chord 0,
        ' diagonals 1 and 2, verticals 3 and 4). This keeps the numbering the same in every
        ' language.
        CheckBoxDiagonal1.Text = oLanguage.GiveLine(742) & " 1"
        CheckBoxDiagonal2.Text = oLanguage.GiveLine(742) & " 2"
        CheckBoxVertical3.Text = oLanguage.GiveLine(743) & " 3"
        CheckBoxVertical4.Text = oLanguage.GiveLine(743) & " 4"
        GroupBoxChord.Text = oLanguage.GiveLine(744) & " 0"
        LabelDiagonal1.Text = oLanguage.GiveLine(742) & " 1"
        LabelDiagonal2.Text = oLanguage.GiveLine(742) & " 2"
        LabelDiagonal3.Text = oLanguage.GiveLine(743) & " 3"
        LabelDiagonal4.Text = oLanguage.GiveLine(743) & " 4"

        ' The failure-mode labels take their texts from the table by index; several of them share
        ' an index and so show the same caption.
        LabelFailFF.Text = oLanguage.GiveLine(745)
        LabelFailBF.Text = oLanguage.GiveLine(746)
        LabelFailCS.Text = oLanguage.GiveLine(749)
        LabelFailGA.Text = oLanguage.GiveLine(746)
        LabelFailGW.Text = oLanguage.GiveLine(747)
        LabelFailWE.Text = oLanguage.GiveLine(747)
        LabelFailSB.Text = oLanguage.GiveLine(750)
        LabelFailPU.Text = oLanguage.GiveLine(748)
        LabelFailGB.Text = oLanguage.GiveLine(750)
        LabelFailFFO.Text = oLanguage.GiveLine(745)

        'update language for joint of report generation
        oJoint.LDB.ReportLanguage = oLanguage.ReportLanguage
        ' InitializeArray comes after the ReportLanguage assignment above so that it sees the new
        ' value. Swapping the two lines would let it run with the previous language.
        oJoint.LDB.InitializeArray()

        'update language for other dialogs
        oLoadForm.UpdateLanguage()
    End Sub


#End Region

#End Region

End Class
