Imports ZenneVan
Imports BrimevioParser
Imports BrimevioFileIO

''' <summary>
''' Outline of a cross-section as a Collection of clsSegment lines. Arcs are stored as chains of
''' straight sub-segments, and openings go into the same Segments collection as the outer shape.
''' </summary>
Public Class clsShape

    Public Enum PolygonRadiusDescription As Integer
        Inscribed
        Circumscribed
    End Enum


    Public Shape As String
    Private _colParameters As Collection
    Private _colDescriptions As Collection

    Public Segments As New Collection


    Public Sub New()

    End Sub

    ''' <summary>
    ''' Parameters must be stored before reading the file, because every formula in it is resolved
    ''' against them.
    ''' </summary>
    Public Sub New(ByVal colParameters As Collection, _
                   ByVal colDescriptions As Collection, _
                   ByVal szShapefile As String)

        ' store the parameter and description collections
        ' in the object and read the shape out of the text file
        _colParameters = colParameters
        _colDescriptions = colDescriptions

        ReadShapeFromFile(szShapefile)
    End Sub

    Public Property Parameters() As Collection
        Get
            Return _colParameters
        End Get
        Set(ByVal value As Collection)
            _colParameters = value
        End Set
    End Property

    Public Property Descriptions() As Collection
        Get
            Return _colDescriptions
        End Get
        Set(ByVal value As Collection)
            _colDescriptions = value
        End Set
    End Property


    '=========================================================================
    '= Public Function EquilateralPolygon(...) 02.2011
    '=
    '= Returns a shape object of the specified geometry
    '=========================================================================
    Public Shared Function EquilateralPolygon(ByVal nSides As Integer, _
                                              ByVal oRadiusDescription As PolygonRadiusDescription, _
                                              ByVal nRadius As Double) As clsShape
        Dim oNewShape As New clsShape

        ' calculate the individual angle (in radians)
        ' 360° / 180 * 3.141592653589793 = 6.283185307179586 = 2*pi
        Dim nAngle As Double = (6.283185307179586 / nSides)

        ' When Circumscribed, the vertex radius is scaled by 1 / cos(half angle). Example: 4
        ' sides, radius 1: cos(45°) = 0.7071, so the vertex radius is 1.414.
        If oRadiusDescription = PolygonRadiusDescription.Circumscribed Then _
            nRadius = nRadius / System.Math.Cos(nAngle / 2)


        ' if a normal polygon was chosen, add the individual lines
        For nSide As Integer = 1 To nSides

            ' add a new segment to the shape
            Dim oNewSegment As New clsSegment
            Dim oNewStartPoint As New clsPoint2D
            oNewStartPoint.x = System.Math.Cos(nAngle * (nSide - 1)) * nRadius
            oNewStartPoint.y = System.Math.Sin(nAngle * (nSide - 1)) * nRadius

            oNewSegment.StartPoint = oNewStartPoint

            Dim oNewEndPoint As New clsPoint2D
            oNewEndPoint.x = System.Math.Cos(nAngle * (nSide)) * nRadius
            oNewEndPoint.y = System.Math.Sin(nAngle * (nSide)) * nRadius

            oNewSegment.EndPoint = oNewEndPoint

            oNewShape.Segments.Add(oNewSegment)
        Next


        Return oNewShape
    End Function

    ''' <summary>
    ''' The rectangle is centred on the origin and runs counter-clockwise from the bottom-left
    ''' corner. Example: b = 2, h = 1 gives corners (-1,-0.5), (1,-0.5), (1,0.5), (-1,0.5).
    ''' </summary>
    Public Shared Function Rectangle(ByVal b As Double, ByVal h As Double) As clsShape
        Dim oNewShape As New clsShape

        Dim oSegment As New clsSegment
        oSegment.StartPoint = New clsPoint2D(-b / 2, -h / 2)
        oSegment.EndPoint = New clsPoint2D(+b / 2, -h / 2)

        oNewShape.Segments.Add(oSegment)


        Dim oSegment1 As New clsSegment
        oSegment1.StartPoint = New clsPoint2D(+b / 2, -h / 2)
        oSegment1.EndPoint = New clsPoint2D(+b / 2, +h / 2)

        oNewShape.Segments.Add(oSegment1)


        Dim oSegment2 As New clsSegment
        oSegment2.StartPoint = New clsPoint2D(+b / 2, +h / 2)
        oSegment2.EndPoint = New clsPoint2D(-b / 2, +h / 2)

        oNewShape.Segments.Add(oSegment2)


        Dim oSegment3 As New clsSegment
        oSegment3.StartPoint = New clsPoint2D(-b / 2, +h / 2)
        oSegment3.EndPoint = New clsPoint2D(-b / 2, -h / 2)

        oNewShape.Segments.Add(oSegment3)

        oSegment = Nothing
        oSegment1 = Nothing
        oSegment2 = Nothing
        oSegment3 = Nothing

        Return oNewShape
    End Function


    '=========================================================================
    '= Public Sub ReadShapeFromFile(...) 02.2011
    '=
    '= fills the object with geometry information from a file
    '=========================================================================
    Public Sub ReadShapeFromFile(ByVal szFileName As String)

        ' get the resources path to load shapes from
        Dim szResourcesPath As String = clsPaths.GetResourcesPath()

        ' get an ini file reference to the shape file
        Dim oShapefile As New BrimevioFileIO.IniFile(IO.Path.Combine(szResourcesPath, "Shapes", szFileName))


        ' These offsets are added to every point read below, including arc centres. Offset Y moves
        ' x and offset Z moves y.
        Dim szOffsetY As String = oShapefile.GetString("SECTION", "OffsetY", "")
        Dim szOffsetZ As String = oShapefile.GetString("SECTION", "OffsetZ", "")


        '=========================================================================
        '= Shape
        '=========================================================================
        '= loop through all segments and read the info about them in
        '= check if a shape is defined

        If oShapefile.GetString("SHAPE", "SegmentType" & 1, "") = "" Then

        Else


            ' loop until there are no more definitions for segments
            Dim nCounter As Integer = 1
            Dim szSegmentType As String = ""

            ' Segment numbers must be continuous from 1, because the first missing number ends the
            ' loop. Unknown types are skipped but still counted.
            Do
                szSegmentType = oShapefile.GetString("SHAPE", "SegmentType" & nCounter, "")

                If szSegmentType.Trim <> "" Then

                    ' is this a line segment element
                    Select Case CStr(szSegmentType).ToLower
                        Case "line"
                            ' create a new line geometry element
                            Dim oLine As New clsSegment

                            ' name  
                            oLine.Name = oShapefile.GetString("SHAPE", "SegmentName" & nCounter, "")

                            ' store start and end point of line
                            oLine.StartPoint = GetPointWithText(oShapefile.GetString("SHAPE", "SegmentStartPoint" & nCounter, ""), szOffsetY, szOffsetZ)
                            oLine.EndPoint = GetPointWithText(oShapefile.GetString("SHAPE", "SegmentEndPoint" & nCounter, ""), szOffsetY, szOffsetZ)

                            ' add section to the list
                            Me.Segments.Add(oLine)


                        ' An arc becomes nNumberOfEdges chords of equal angle. Example: 0° to 90°
                        ' with 3 edges gives 0-30, 30-60 and 60-90.
                        Case "arch"
                            Dim oCenterPoint As clsPoint2D
                            Dim nRadius As Double
                            Dim nStartAngle As Double
                            Dim nEndAngle As Double
                            Dim nNumberOfEdges As Double

                            Dim nCounter2 As Double


                            oCenterPoint = GetPointWithText(oShapefile.GetString("SHAPE", "SegmentCenterPoint" & nCounter, ""), szOffsetY, szOffsetZ)
                            nRadius = EvaluateStatement(oShapefile.GetString("SHAPE", "SegmentRadius" & nCounter, ""))
                            nStartAngle = EvaluateStatement(oShapefile.GetString("SHAPE", "SegmentStartAngle" & nCounter, ""))
                            nEndAngle = EvaluateStatement(oShapefile.GetString("SHAPE", "SegmentEndAngle" & nCounter, ""))
                            nNumberOfEdges = EvaluateStatement(oShapefile.GetString("SHAPE", "SegmentNumberOfEdges" & nCounter, ""))


                            nCounter2 = 1
                            ' Zero edges would divide by zero below, so it becomes a single chord.
                            If nNumberOfEdges = 0 Then nNumberOfEdges = 1

                            ' calculate the angle in rad
                            nStartAngle = nStartAngle / 180 * (System.Math.PI)
                            nEndAngle = nEndAngle / 180 * (System.Math.PI)

                            ' The body always runs at least once, so even a negative edge count
                            ' gives one chord. Sub-segment names get 1, 2, 3 … appended.
                            Do
                                Dim oLine As New clsSegment

                                ' name (START-END if arch is segmented)
                                oLine.Name = oShapefile.GetString("SHAPE", "SegmentName" & nCounter, "") & nCounter2

                                ' calculate start and end point of the current sub-segment
                                Dim nStartAngle1 As Double = nStartAngle + (nEndAngle - nStartAngle) * ((nCounter2 - 1) / nNumberOfEdges)
                                Dim nEndAngle1 As Double = nStartAngle + (nEndAngle - nStartAngle) * ((nCounter2) / nNumberOfEdges)

                                ' store start and end point of line
                                oLine.StartPoint = New clsPoint2D(oCenterPoint.x + nRadius * System.Math.Cos(nStartAngle1), oCenterPoint.y + nRadius * System.Math.Sin(nStartAngle1))
                                oLine.EndPoint = New clsPoint2D(oCenterPoint.x + nRadius * System.Math.Cos(nEndAngle1), oCenterPoint.y + nRadius * System.Math.Sin(nEndAngle1))

                                ' add section to the list
                                Me.Segments.Add(oLine)


                                nCounter2 = nCounter2 + 1
                            Loop While nCounter2 < nNumberOfEdges + 1
                    End Select
                End If

                nCounter += 1
            Loop While Trim(szSegmentType) <> ""


            ' and do the same thing for possible openings

            ' loop until there are no more definitions for segments
            Dim nOpening As Integer = 1
            ' This steps back to the first unused number, so opening segments continue the
            ' numbering after the shape's last segment instead of restarting at 1.
            nCounter -= 1
            Do

                ' If the current opening has nothing at this number, the next opening is tried
                ' with the same number. If that one is empty too, the loop ends.
                If oShapefile.GetString("OPENING" & nOpening, "SegmentType" & nCounter, "") = "" Then nOpening += 1

                szSegmentType = oShapefile.GetString("OPENING" & nOpening, "SegmentType" & nCounter, "")

                If szSegmentType.Trim <> "" Then

                    'is this a line segment element
                    Select Case szSegmentType.ToLower
                        Case "line"
                            ' create a new line geometry element
                            Dim oLine As New clsSegment

                            ' name  
                            oLine.Name = oShapefile.GetString("OPENING" & nOpening, "SegmentName" & nCounter, "")

                            ' store start and end point of line
                            oLine.StartPoint = GetPointWithText(oShapefile.GetString("OPENING" & nOpening, "SegmentStartPoint" & nCounter, ""), szOffsetY, szOffsetZ)
                            oLine.EndPoint = GetPointWithText(oShapefile.GetString("OPENING" & nOpening, "SegmentEndPoint" & nCounter, ""), szOffsetY, szOffsetZ)

                            ' add section to the list
                            Me.Segments.Add(oLine)


                        Case "arch"
                            Dim oCenterPoint As clsPoint2D
                            Dim nRadius As Double
                            Dim nStartAngle As Double
                            Dim nEndAngle As Double
                            Dim nNumberOfEdges As Double

                            Dim nCounter3 As Double


                            oCenterPoint = GetPointWithText(oShapefile.GetString("OPENING" & nOpening, "SegmentCenterPoint" & nCounter, ""), szOffsetY, szOffsetZ)
                            nRadius = EvaluateStatement(oShapefile.GetString("OPENING" & nOpening, "SegmentRadius" & nCounter, ""))
                            nStartAngle = EvaluateStatement(oShapefile.GetString("OPENING" & nOpening, "SegmentStartAngle" & nCounter, ""))
                            nEndAngle = EvaluateStatement(oShapefile.GetString("OPENING" & nOpening, "SegmentEndAngle" & nCounter, ""))
                            nNumberOfEdges = EvaluateStatement(oShapefile.GetString("OPENING" & nOpening, "SegmentNumberOfEdges" & nCounter, ""))


                            nCounter3 = 1
                            If nNumberOfEdges = 0 Then nNumberOfEdges = 1

                            ' calculate the angle in rad
                            nStartAngle = nStartAngle / 180 * (System.Math.PI)
                            nEndAngle = nEndAngle / 180 * (System.Math.PI)

                            Do

                                Dim oLine As New clsSegment

                                ' name (START-END if arch is segmented)
                                oLine.Name = oShapefile.GetString("OPENING" & nOpening, "SegmentName" & nCounter, "") & nCounter3

                                ' calculate start and end point of the current sub-segment
                                Dim nStartAngle1 As Double = nStartAngle + (nEndAngle - nStartAngle) * ((nCounter3 - 1) / nNumberOfEdges)
                                Dim nEndAngle1 As Double = nStartAngle + (nEndAngle - nStartAngle) * ((nCounter3) / nNumberOfEdges)

                                ' store start and end point of line
                                oLine.StartPoint = New clsPoint2D(oCenterPoint.x + nRadius * System.Math.Cos(nStartAngle1), oCenterPoint.y + nRadius * System.Math.Sin(nStartAngle1))
                                oLine.EndPoint = New clsPoint2D(oCenterPoint.x + nRadius * System.Math.Cos(nEndAngle1), oCenterPoint.y + nRadius * System.Math.Sin(nEndAngle1))

                                ' add section to the list
                                Me.Segments.Add(oLine)

                                nCounter3 = nCounter3 + 1
                            Loop While nCounter3 < nNumberOfEdges + 1
                    End Select
                End If


                nCounter += 1
            Loop While Trim(szSegmentType) <> ""
        End If



        ' free the object references
        oShapefile = Nothing
    End Sub


    '=========================================================================
    '= Private Function GetPointWithText(...) 02.2011
    '=
    '= returns a point with evaluated value from a given string
    '=========================================================================
    Private Function GetPointWithText(ByVal szPoint As String, _
                                      ByVal szOffsetY As String, _
                                      ByVal szOffsetZ As String) As clsPoint2D

        ' create the parser
        Dim oParser As New BrimevioParser.Parser(10)
        Dim oPoint As New clsPoint2D

        Dim asSplit() As String = szPoint.Split(";"c)


        ' decimal character is different depending on system
        Dim szDec As String
        ' The separator is taken from how the current culture formats 1.1, so "." in the file
        ' matches what the parser and StringToDouble expect.
        Dim tmpStr As String = Convert.ToString(1.1)
        If tmpStr.Contains(",") = True Then
            szDec = ","
        Else
            szDec = "."
        End If

        ' surround them with spaces, so parameter names are only replaced
        ' as whole words
        ' replace "." with "," for neccessary for languages like .de
        asSplit(0) = " " & asSplit(0).Replace(".", szDec) & " "
        If asSplit.GetUpperBound(0) >= 1 Then asSplit(1) = " " & asSplit(1).Replace(".", szDec) & " "
        szOffsetY = " " & szOffsetY.Replace(".", szDec) & " "
        szOffsetZ = " " & szOffsetZ.Replace(".", szDec) & " "

        ' exchange all parameters
        For nLoop As Integer = 1 To _colParameters.Count

            ' increase performance
            Dim para As clsParameter = CType(_colParameters(nLoop), clsParameter)

            ' Values are inserted with ToString, so they use the current culture's decimal
            ' separator.
            szOffsetY = szOffsetY.Replace(" " & para.Name & " ", para.Value.ToString)
            szOffsetZ = szOffsetZ.Replace(" " & para.Name & " ", para.Value.ToString)

            asSplit(0) = asSplit(0).Replace(" " & para.Name & " ", para.Value.ToString)
            If asSplit.GetUpperBound(0) >= 1 Then asSplit(1) = asSplit(1).Replace(" " & para.Name & " ", para.Value.ToString)
        Next

        If asSplit.GetUpperBound(0) = 1 Then
            ' parse the values in the array
            Dim nYPosition As Double
            Dim nZPosition As Double
            Dim nYOffset As Double
            Dim nZOffset As Double


            oParser.Evaluate(asSplit(0))
            nYPosition = clsTextConversion.StringToDouble(oParser.Result)

            oParser.Evaluate(asSplit(1))
            nZPosition = clsTextConversion.StringToDouble(oParser.Result)

            ' The offsets are parsed again for every point.
            oParser.Evaluate(szOffsetY)
            nYOffset = clsTextConversion.StringToDouble(oParser.Result)

            oParser.Evaluate(szOffsetZ)
            nZOffset = clsTextConversion.StringToDouble(oParser.Result)


            ' buildup the point
            oPoint.x = nYPosition + nYOffset
            oPoint.y = nZPosition + nZOffset
        Else
            ' add dummy values
            oPoint.x = 0
            oPoint.y = 0
        End If

        ' free the parser
        oParser = Nothing

        Return oPoint
    End Function


    '=========================================================================
    '= Private Function EvaluateStatement(...) 02.2011
    '=
    '= returns a double with evaluated value from a given string
    '=========================================================================
    Private Function EvaluateStatement(ByVal szStatement As Object) As Double
        ' create a parser
        Dim oParser As New BrimevioParser.Parser(10)

        ' decimal character is different depending on system
        Dim szDec As String
        Dim tmpStr As String = Convert.ToString(1.1)
        If tmpStr.Contains(",") = True Then
            szDec = ","
        Else
            szDec = "."
        End If

        ' surround it with spaces, so parameter names are only replaced
        ' as whole words
        ' replace "." with "," for neccessary for languages like .de
        szStatement = " " & szStatement.Replace(".", szDec) & " "

        ' exchange all parameters
        For nLoop = 1 To _colParameters.Count

            ' increase performance
            Dim para As clsParameter = CType(_colParameters(nLoop), clsParameter)

            szStatement = szStatement.Replace(" " & para.Name & " ", para.Value.ToString)
        Next

        ' read the statement result into the interface
        oParser.Evaluate(CStr(szStatement))

        ' The parser result is a string and is converted back to a double here.
        Return clsTextConversion.StringToDouble(oParser.Result)
    End Function

End Class
