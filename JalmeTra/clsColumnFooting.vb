' Models a column footing as a rectangular pad with a rectangular pier rising from it to a support
' node, and holds the footing's soil, material and reinforcement inputs. GetRebars hands one of
' three reinforcement sets to a clsRebarCrossSection for section analysis. AddGDIDrawObjects works
' downward from Support.TargetNode and appends the pad and pier faces, the bars, the pier stirrups
' and an axis marker to a caller-owned array. Reinforcement is kept in parallel lists that share
' one index per bar. ConcreteCover and the pier shear values are in millimetres, while lengths and
' bar offsets are in metres.
Imports ZenneVan
Imports BrimevioFileIO
Imports System.Windows.Forms
Imports System.Drawing


Public Class clsColumnFooting
    Inherits clsModelObject
    Implements IDrawObject
    ''' <summary>
    ''' Only its TargetNode is read here. That node is the pier top and every drawn point is placed
    ''' relative to it, so it must be set before AddGDIDrawObjects runs.
    ''' </summary>
    Public Support As clsSupport
    ''' <summary>
    ''' Angle in radians. AddGDIDrawObjects passes 2π minus this value to GetSpaceBase for the pad
    ''' and pier bases, so the sense of rotation is reversed there.
    ''' </summary>
    Private _Rotation As Double
    'pad data
    Public ConcreteCover As Double
    Public Material As clsMaterial
    Public AllowedPressure As Double
    Public DryingTime As Double
    Public DryingOutside As Boolean
    Public UseAllowedPressure As Boolean = False
    Private _Soil As clsUIColumnFooting.Soils
    Private _ExposureClass As DesignCode.ExposureClasses
    Public DuctilityClass As String = "C"
    Public RebarMaterial As clsMaterial
    ''' <summary>
    ''' Pad plan size and depth in metres. When the corners are placed, Width is paired with the Y
    ''' offset and Lenght with X, and each one sets the length of the slab bars running its way.
    ''' </summary>
    Public Width As Double
    Public Lenght As Double
    Public Thickness As Double
    'pier data
    Public PierWidth As Double
    Private _ShortTermLoad As Boolean
    Public EarthDensity As Double
    Public FillHeight As Double
    Public GroundLoading As Double
    Public Theta As Double
    Public PierLenght As Double
    ''' <summary>
    ''' Offsets of the pad centre from the pier axis. X is added to the half length and Y to the
    ''' half width at every pad corner, so nonzero values make the pad eccentric while the pier
    ''' stays centred on the node.
    ''' </summary>
    Public X As Double
    Public Y As Double
    ''' <summary>
    ''' Pier height: the pad top sits this far below the support node, and it also bounds how far
    ''' down the stirrups are drawn.
    ''' </summary>
    Public Height As Double
    Public Friction As Double
    Public Cohesion As Double
    Public FrictionAngle As Double
    Public Cu As Double
    Public BedRock As Boolean
    Public Drained As Boolean
    'pad reinforcement data

    Public SlabXRebarDiameters As List(Of Double) = New List(Of Double)()
    ''' <summary>
    ''' Together with SlabXRebarDiameters above, these lists describe one bar per index: diameter in
    ''' metres (drawn at 1000 times, as millimetres), Y and Z section offsets in metres from the
    ''' centre of the pad's end face, and bar type. GetRebars and the drawing loop index all of them
    ''' by the diameter list, so each must be at least that long.
    ''' </summary>
    Public SlabXRebarY As List(Of Double) = New List(Of Double)()
    Public SlabXRebarZ As List(Of Double) = New List(Of Double)()
    Public SlabXBarTypes As List(Of clsUIConcreteMember.RebarType) = New List(Of clsUIConcreteMember.RebarType)()
    

    ''' <summary>
    ''' Same per-index layout for the bars running along the pad width, drawn from the centre of one
    ''' width face toward the other.
    ''' </summary>
    Public SlabYRebarDiameters As List(Of Double) = New List(Of Double)()
    Public SlabYRebarY As List(Of Double) = New List(Of Double)()
    Public SlabYRebarZ As List(Of Double) = New List(Of Double)()
    Public SlabYBarTypes As List(Of clsUIConcreteMember.RebarType) = New List(Of clsUIConcreteMember.RebarType)()
    ''' <summary>
    ''' y positive, z positive
    ''' </summary>
    ''' <remarks></remarks>
    Public PierRebarDiameters As List(Of Double) = New List(Of Double)()
    ''' <summary>
    ''' Pier bar offsets along the pier's two cross-section base vectors, measured from the pier
    ''' axis and indexed in step with PierRebarDiameters.
    ''' </summary>
    Public PierRebarY As List(Of Double) = New List(Of Double)()
    Public PierRebarZ As List(Of Double) = New List(Of Double)()
    Public PierBarTypes As List(Of clsUIConcreteMember.RebarType) = New List(Of clsUIConcreteMember.RebarType)()

    ''' <summary>
    ''' Unlike the rebar lists, these result lists are not created here and stay Nothing until
    ''' assigned.
    ''' </summary>
    Public ResultsXPres As List(Of clsBeamResults)
    Public ResultsYPres As List(Of clsBeamResults)
    Public ResultsSlabX As List(Of clsBeamResults)
    Public ResultsSlabY As List(Of clsBeamResults)
    Public ResultsPier As List(Of clsBeamResults)

    'pier reinforcement data
    Public PierShearRebarDiameter As Double = 8
    ''' <summary>
    ''' Stirrup diameter 8 and spacing 100 are millimetres. GetRebars converts both with 0.001, and
    ''' a spacing of zero or less suppresses stirrup drawing.
    ''' </summary>
    Public PierShearRebarSpacing As Double = 100

    ''' <summary>
    ''' Adds nothing, so the footing contributes geometry only through AddGDIDrawObjects.
    ''' </summary>
    Public Sub AddD3DDrawObjects(colObjects As ArrayList) Implements IDrawObject.AddD3DDrawObjects

    End Sub

    ''' <summary>
    ''' Builds a section for axis 1 (bars along the pad length), 2 (along the width) or 3 (pier).
    ''' The bar lists are assigned by reference, so the section and this footing share them. Slab
    ''' axes get a fixed 0.008 shear diameter and zero spacing, while the pier converts its
    ''' millimetre values, so 100 becomes 0.1.
    ''' </summary>
    Public Function GetRebars(Axis As Integer) As clsRebarCrossSection
        Dim RebarSection As New clsRebarCrossSection
        If Axis = 1 Then
            RebarSection.MainRebarDiameters = SlabXRebarDiameters
            RebarSection.MainRebarZ = Me.SlabXRebarZ
            RebarSection.MainRebarY = Me.SlabXRebarY
            RebarSection.ShearRebarQuantity = 2
            RebarSection.ShearRebarSpacing = 0.0
            RebarSection.ShearRebarDiameter = 0.008
            RebarSection.MainRebarTypes = Me.SlabXBarTypes
        End If
        If Axis = 2 Then
            RebarSection.MainRebarDiameters = Me.SlabYRebarDiameters
            RebarSection.MainRebarZ = Me.SlabYRebarZ
            RebarSection.MainRebarY = Me.SlabYRebarY
            RebarSection.ShearRebarQuantity = 2
            RebarSection.ShearRebarSpacing = 0.0
            RebarSection.ShearRebarDiameter = 0.008
            RebarSection.MainRebarTypes = Me.SlabYBarTypes
        End If
        If Axis = 3 Then
            RebarSection.MainRebarDiameters = Me.PierRebarDiameters
            RebarSection.MainRebarZ = Me.PierRebarZ
            RebarSection.MainRebarY = Me.PierRebarY
            RebarSection.ShearRebarQuantity = 2
            RebarSection.ShearRebarSpacing = PierShearRebarSpacing * 0.001
            RebarSection.ShearRebarDiameter = PierShearRebarDiameter * 0.001
            RebarSection.MainRebarTypes = Me.PierBarTypes
        End If

        ' One zero stress, force and strain entry is added per main bar, so those lists line up by
        ' index with the diameters.
        For i = 0 To RebarSection.MainRebarDiameters.Count - 1
            RebarSection.Stresses.Add(0.0)
            RebarSection.Forces.Add(0.0)
            RebarSection.Strains.Add(0.0)
        Next

        Return RebarSection
    End Function

    ''' <summary>
    ''' Appends the footing's primitives to aPolygons starting at nNextIndex and returns the next
    ''' free index. Each addition resizes the array to exactly that index plus one, so the caller's
    ''' array ends as long as the items used, and entries past the incoming index are dropped.
    ''' Order: four pad sides, four pier sides, pier top cap, pad bottom cap, slab X bars, slab Y
    ''' bars, pier bars, four stirrup segments per level, then one axis marker.
    ''' </summary>
    Public Function AddGDIDrawObjects(ByRef aPolygons() As clsGDIDrawObject, nNextIndex As Integer) As Integer Implements IDrawObject.AddGDIDrawObjects
        Dim aQuadX1Points(3) As clsPoint3D
        Dim aQuadY1Points(3) As clsPoint3D
        Dim aQuadX2Points(3) As clsPoint3D
        Dim aQuadY2Points(3) As clsPoint3D
        'pad data
        Dim P1P As New clsPoint3D
        Dim P1B As New clsPoint3D
        Dim P2P As New clsPoint3D
        Dim P2B As New clsPoint3D
        ' P1P is the pad top (node lowered by Height) and P1B the pad bottom (lowered further by
        ' Thickness). P2P below is the node itself and P2P1 equals P1P, so the pier spans from P2P
        ' down to P2P1.
        P1P.X = Support.TargetNode.X
        P1P.Y = Support.TargetNode.Y
        P1P.Z = Support.TargetNode.Z - Height
        P1B.X = Support.TargetNode.X
        P1B.Y = Support.TargetNode.Y
        P1B.Z = Support.TargetNode.Z - Height - Thickness
        'pier data
        Dim P2P1 As New clsPoint3D
        Dim P2P2 As New clsPoint3D
        P2P.X = Support.TargetNode.X
        P2P.Y = Support.TargetNode.Y
        P2P.Z = Support.TargetNode.Z
        P2P1.X = Support.TargetNode.X
        P2P1.Y = Support.TargetNode.Y
        P2P1.Z = Support.TargetNode.Z - Height
        Dim vBPad() As clsVector3D
        Dim vXPad As clsVector3D
        Dim vYPad As clsVector3D
        Dim vPosXLookUpPad As clsVector3D
        ' The base is built from the downward pad axis, and its first two vectors serve as the
        ' pad's plan directions for the corner offsets.
        vBPad = ZenneVan.clsMatrixTools.GetSpaceBase(New clsVector3D(P1P, P1B, True), Model.GravityVector, Model.VerticalBarFlangeDirection, 2 * Math.PI - Me.Rotation)
        vXPad = vBPad(0)
        vYPad = vBPad(1)
        ' Corners go round the rectangle as (+width,+length), (−width,+length), (−width,−length),
        ' (+width,−length), each shifted by Y and X. aQuadX1Points gets the top corners and
        ' aQuadY1Points the matching bottom corners at the same index. Width 2, Lenght 3 and X = Y
        ' = 0 give offsets of ±1 and ±1.5.
        vPosXLookUpPad = ZenneVan.clsMatrixTools.VectorSum(vXPad, vYPad, 1 / 2 * Me.Width + Me.Y, 1 / 2 * Me.Lenght + Me.X)
        Dim cornerxposyposztop As New clsPoint3D((P1P.X + vPosXLookUpPad.i), (P1P.Y + vPosXLookUpPad.j), (P1P.Z + vPosXLookUpPad.k))
        Dim cornerxposyposzbot As New clsPoint3D((P1B.X + vPosXLookUpPad.i), (P1B.Y + vPosXLookUpPad.j), (P1B.Z + vPosXLookUpPad.k))
        aQuadX1Points(0) = cornerxposyposztop
        aQuadY1Points(0) = cornerxposyposzbot

        'second point
        Dim vPosXLookUpPad2 As clsVector3D = ZenneVan.clsMatrixTools.VectorSum(vXPad, vYPad, (-1 / 2 * Me.Width + Me.Y), 1 / 2 * Me.Lenght + Me.X)
        Dim cornerxnegyposztop As New clsPoint3D((P1P.X + vPosXLookUpPad2.i), (P1P.Y + vPosXLookUpPad2.j), (P1P.Z + vPosXLookUpPad2.k))
        Dim cornerxnegyposzbot As New clsPoint3D((P1B.X + vPosXLookUpPad2.i), (P1B.Y + vPosXLookUpPad2.j), (P1B.Z + vPosXLookUpPad2.k))
        aQuadX1Points(1) = cornerxnegyposztop
        aQuadY1Points(1) = cornerxnegyposzbot
        'third point

        Dim vPosXLookUpPad3 As clsVector3D = ZenneVan.clsMatrixTools.VectorSum(vXPad, vYPad, (-1 / 2 * Me.Width + Me.Y), (-1 / 2 * Me.Lenght + Me.X))
        Dim cornerxnegynegztop As New clsPoint3D((P1P.X + vPosXLookUpPad3.i), (P1P.Y + vPosXLookUpPad3.j), (P1P.Z + vPosXLookUpPad3.k))
        Dim cornerxnegynegzbot As New clsPoint3D((P1B.X + vPosXLookUpPad3.i), (P1B.Y + vPosXLookUpPad3.j), (P1B.Z + vPosXLookUpPad3.k))
        aQuadX1Points(2) = cornerxnegynegztop
        aQuadY1Points(2) = cornerxnegynegzbot

        'fourth point
        Dim vPosXLookUpPad4 As clsVector3D = ZenneVan.clsMatrixTools.VectorSum(vXPad, vYPad, 1 / 2 * Me.Width + Me.Y, (-1 / 2 * Me.Lenght + Me.X))
        Dim cornerxposynegztop As New clsPoint3D((P1P.X + vPosXLookUpPad4.i), (P1P.Y + vPosXLookUpPad4.j), (P1P.Z + vPosXLookUpPad4.k))
        Dim cornerxposynegzbot As New clsPoint3D((P1B.X + vPosXLookUpPad4.i), (P1B.Y + vPosXLookUpPad4.j), (P1B.Z + vPosXLookUpPad4.k))
        aQuadX1Points(3) = cornerxposynegztop
        aQuadY1Points(3) = cornerxposynegzbot
        'pier

        Dim vBPier() As clsVector3D
        Dim vXPier As clsVector3D
        Dim vYPier As clsVector3D
        Dim vPosXLookUpPier As clsVector3D
        vBPier = ZenneVan.clsMatrixTools.GetSpaceBase(New clsVector3D(P2P, P2P1, True), Model.GravityVector, Model.VerticalBarFlangeDirection, 2 * Math.PI - Rotation)
        vXPier = vBPier(0)
        vYPier = vBPier(1)
        ' Pier corners use half of PierWidth and PierLenght with no X/Y shift, so the pier stays
        ' centred on the node. They also go round in order, with top corners in aQuadX2Points and
        ' bottom ones in aQuadY2Points.
        vPosXLookUpPier = ZenneVan.clsMatrixTools.VectorSum(vXPier, vYPier, 1 / 2 * Me.PierWidth, 1 / 2 * Me.PierLenght)
        Dim cornerxposyposztopp As New clsPoint3D((P2P.X + vPosXLookUpPier.i), (P2P.Y + vPosXLookUpPier.j), (P2P.Z + vPosXLookUpPier.k))
        Dim cornerxposyposzbotp As New clsPoint3D((P2P1.X + vPosXLookUpPier.i), (P2P1.Y + vPosXLookUpPier.j), (P2P1.Z + vPosXLookUpPier.k))
        aQuadX2Points(0) = cornerxposyposztopp
        aQuadY2Points(0) = cornerxposyposzbotp

        'second point
        Dim vPosXLookUpPier2 As clsVector3D = ZenneVan.clsMatrixTools.VectorSum(vXPier, vYPier, 1 / 2 * Me.PierWidth, -1 / 2 * Me.PierLenght)
        Dim cornerxnegyposztopp As New clsPoint3D((P2P.X + vPosXLookUpPier2.i), (P2P.Y + vPosXLookUpPier2.j), (P2P.Z + vPosXLookUpPier2.k))
        Dim cornerxnegyposzbotp As New clsPoint3D((P2P1.X + vPosXLookUpPier2.i), (P2P1.Y + vPosXLookUpPier2.j), (P2P1.Z + vPosXLookUpPier2.k))
        aQuadX2Points(1) = cornerxnegyposztopp
        aQuadY2Points(1) = cornerxnegyposzbotp
        'third point

        Dim vPosXLookUpPier3 As clsVector3D = ZenneVan.clsMatrixTools.VectorSum(vXPier, vYPier, -1 / 2 * Me.PierWidth, -1 / 2 * Me.PierLenght)
        Dim cornerxnegynegztopp As New clsPoint3D((P2P.X + vPosXLookUpPier3.i), (P2P.Y + vPosXLookUpPier3.j), (P2P.Z + vPosXLookUpPier3.k))
        Dim cornerxnegynegzbotp As New clsPoint3D((P2P1.X + vPosXLookUpPier3.i), (P2P1.Y + vPosXLookUpPier3.j), (P2P1.Z + vPosXLookUpPier3.k))
        aQuadX2Points(2) = cornerxnegynegztopp
        aQuadY2Points(2) = cornerxnegynegzbotp

        'fourth point

        Dim vPosXLookUpPier4 As clsVector3D = ZenneVan.clsMatrixTools.VectorSum(vXPier, vYPier, -1 / 2 * Me.PierWidth, 1 / 2 * Me.PierLenght)
        Dim cornerxposynegztopp As New clsPoint3D((P2P.X + vPosXLookUpPier4.i), (P2P.Y + vPosXLookUpPier4.j), (P2P.Z + vPosXLookUpPier4.k))
        Dim cornerxposynegzbotp As New clsPoint3D((P2P1.X + vPosXLookUpPier4.i), (P2P1.Y + vPosXLookUpPier4.j), (P2P1.Z + vPosXLookUpPier4.k))
        aQuadX2Points(3) = cornerxposynegztopp
        aQuadY2Points(3) = cornerxposynegzbotp
        'draw polygons

        Dim clRed As Color = Color.FromArgb(255, 120, 120, 170)

        '''''''''''''''''''''''''''''''''PAD'''''''''''''''''''''''''''''''''''''''

        Dim nSubindex As Integer = 0

        ' Each pass builds a side face from top corner i, bottom corner i, bottom corner i+1 and
        ' top corner i+1. The last pass wraps to corner 0 and closes the ring, so four corners
        ' give four faces.
        Do
            ReDim Preserve aPolygons(0 To nNextIndex)
            If nSubindex < aQuadX1Points.Length - 1 Then
                Dim newPolygone1 As New clsPolygon(aQuadX1Points(nSubindex), aQuadY1Points(nSubindex), aQuadY1Points(nSubindex + 1), aQuadX1Points(nSubindex + 1), "")
                newPolygone1.ModelElementReference = Me
                newPolygone1.Color = clRed
                aPolygons(nNextIndex) = newPolygone1
            Else
                Dim newPolygone2 As New clsPolygon(aQuadX1Points(nSubindex), aQuadY1Points(nSubindex), _
                                                   aQuadY1Points(0), aQuadX1Points(0), "")
                newPolygone2.ModelElementReference = Me
                newPolygone2.Color = clRed
                aPolygons(nNextIndex) = newPolygone2
            End If
            nNextIndex = nNextIndex + 1
            nSubindex += 1
        Loop While Not nSubindex = aQuadX1Points.Length
        '''''''''''''''''''''''''''''''''PIER'''''''''''''''''''''''''''''''''''''''
        nSubindex = 0
        ' Pier sides follow the same pattern. The loop ends on aQuadX1Points.Length, which equals
        ' the pier arrays' length of four.
        Do
            ReDim Preserve aPolygons(0 To nNextIndex)
            If nSubindex < aQuadX2Points.Length - 1 Then
                Dim newPolygone1 As New clsPolygon(aQuadX2Points(nSubindex), aQuadY2Points(nSubindex), aQuadY2Points(nSubindex + 1), aQuadX2Points(nSubindex + 1), "")
                newPolygone1.ModelElementReference = Me
                newPolygone1.Color = clRed
                aPolygons(nNextIndex) = newPolygone1
            Else
                Dim newPolygone2 As New clsPolygon(aQuadX2Points(nSubindex), aQuadY2Points(nSubindex), _
                                                   aQuadY2Points(0), aQuadX2Points(0), "")
                newPolygone2.ModelElementReference = Me
                newPolygone2.Color = clRed
                aPolygons(nNextIndex) = newPolygone2
            End If
            nNextIndex = nNextIndex + 1
            nSubindex += 1
        Loop While Not nSubindex = aQuadX1Points.Length

        ' Only the pier top and the pad bottom get caps; the pad top and the pier bottom, which
        ' meet each other, get no face.
        ReDim Preserve aPolygons(0 To nNextIndex)
        'support section
        Dim newPolygon3 As New clsPolygon(aQuadX2Points(0), aQuadX2Points(1), _
                                          aQuadX2Points(2), aQuadX2Points(3), "")
        newPolygon3.Color = clRed
        newPolygon3.ModelElementReference = Me
        aPolygons(nNextIndex) = newPolygon3
        nNextIndex += 1
        ReDim Preserve aPolygons(0 To nNextIndex)
        Dim newPolygon4 As New clsPolygon(aQuadY1Points(0), aQuadY1Points(1), _
                                          aQuadY1Points(2), aQuadY1Points(3), "")
        newPolygon4.Color = clRed
        newPolygon4.ModelElementReference = Me
        aPolygons(nNextIndex) = newPolygon4
        nNextIndex += 1
        'span length draw obj direction
        Dim spanDirX As New clsPoint3D()
        ' spanDirX is the midpoint of a diagonal of the +length face, i.e. its centre, and
        ' spanDirX2 is the centre of the −length face, so vSpanDirX runs along the pad length.
        spanDirX.X = (cornerxposyposztop.X + cornerxnegyposzbot.X) / 2
        spanDirX.Y = (cornerxposyposztop.Y + cornerxnegyposzbot.Y) / 2
        spanDirX.Z = (cornerxposyposztop.Z + cornerxnegyposzbot.Z) / 2
        Dim spanDirX2 As New clsPoint3D()
        spanDirX2.X = (cornerxposynegztop.X + cornerxnegynegzbot.X) / 2
        spanDirX2.Y = (cornerxposynegztop.Y + cornerxnegynegzbot.Y) / 2
        spanDirX2.Z = (cornerxposynegztop.Z + cornerxnegynegzbot.Z) / 2

        Dim vSpanDirX As New clsVector3D(spanDirX, spanDirX2, True)

        Dim vspanBaseX() As clsVector3D = ZenneVan.clsMatrixTools.GetSpaceBase(vSpanDirX, Model.GravityVector, Model.VerticalBarFlangeDirection, 0)
        Dim BarDir As clsVector3D = vSpanDirX
        Dim TransYBarDir As clsVector3D = vspanBaseX(0)
        Dim TransZBarDir As clsVector3D = vspanBaseX(1)
        Dim LengthZBarDir As New clsVector3D
        ' The bar vector is scaled by the pad length less cover at both ends, so Lenght 3 and
        ' cover 50 give 2.9.
        LengthZBarDir = BarDir * (Me.Lenght - 2 * Me.ConcreteCover * 0.001)

        For i As Integer = 0 To SlabXRebarDiameters.Count - 1
            Dim rebarupperx As New clsPoint3D
            Dim rebarbotx As New clsPoint3D
            ' Each bar starts one cover in from the face centre and is shifted within the section
            ' by its Z and Y offsets along the span base vectors.
            rebarupperx = spanDirX + (BarDir * Me.ConcreteCover * 0.001) + TransZBarDir * SlabXRebarZ(i) + TransYBarDir * SlabXRebarY(i)
            rebarbotx = rebarupperx + LengthZBarDir
            Dim rebardrawlist As New List(Of clsPoint3D)
            rebardrawlist.Add(rebarupperx)
            rebardrawlist.Add(rebarbotx)
            Dim reb1 As New clsReinforcementBar(rebardrawlist)
            reb1.Diameter = SlabXRebarDiameters(i) * 1000

            ReDim Preserve aPolygons(0 To nNextIndex)
            reb1.ModelElementReference = Me
            aPolygons(nNextIndex) = reb1
            nNextIndex += 1
        Next

        'Y rebar


        Dim spanDirY As New clsPoint3D()
        ' Here the two face centres are those of the −width and +width faces, so these bars run
        ' across the pad and span Width minus twice the cover.
        spanDirY.X = (cornerxnegyposztop.X + cornerxnegynegzbot.X) / 2
        spanDirY.Y = (cornerxnegyposztop.Y + cornerxnegynegzbot.Y) / 2
        spanDirY.Z = (cornerxnegyposztop.Z + cornerxnegynegzbot.Z) / 2
        Dim spanDirY2 As New clsPoint3D()
        spanDirY2.X = (cornerxposyposztop.X + cornerxposynegzbot.X) / 2
        spanDirY2.Y = (cornerxposyposztop.Y + cornerxposynegzbot.Y) / 2
        spanDirY2.Z = (cornerxposyposztop.Z + cornerxposynegzbot.Z) / 2

        Dim vSpanDirY As New clsVector3D(spanDirY, spanDirY2, True)


        Dim vspanBaseY() As clsVector3D = ZenneVan.clsMatrixTools.GetSpaceBase(vSpanDirY, Model.GravityVector, Model.VerticalBarFlangeDirection, 0)
        Dim BarDirY As clsVector3D = vSpanDirY
        Dim TransYBarDirY As clsVector3D = vspanBaseY(0)
        Dim TransZBarDirY As clsVector3D = vspanBaseY(1)
        Dim LengthZBarDirY As New clsVector3D
        LengthZBarDirY = BarDirY * (Me.Width - 2 * Me.ConcreteCover * 0.001)

        For i As Integer = 0 To SlabYRebarDiameters.Count - 1
            Dim rebarupperx As New clsPoint3D
            Dim rebarbotx As New clsPoint3D
            rebarupperx = spanDirY + (BarDirY * Me.ConcreteCover * 0.001) + TransZBarDirY * SlabYRebarZ(i) + TransYBarDirY * SlabYRebarY(i)
            rebarbotx = rebarupperx + LengthZBarDirY
            Dim rebardrawlist As New List(Of clsPoint3D)
            rebardrawlist.Add(rebarupperx)
            rebardrawlist.Add(rebarbotx)
            Dim reb1 As New clsReinforcementBar(rebardrawlist)
            reb1.Diameter = SlabYRebarDiameters(i) * 1000

            ReDim Preserve aPolygons(0 To nNextIndex)
            reb1.ModelElementReference = Me
            aPolygons(nNextIndex) = reb1
            nNextIndex += 1
        Next


        ''pier rebar
        ''draw pier rebar
        Dim PierBaseDirX As clsVector3D = New clsVector3D(P1B, P2P, True) 'vector upside down
        ' The axis runs from the pad bottom up to the pier top. Bars start one cover above the pad
        ' bottom and extend Thickness + Height − 2·cover, ending one cover below the node, so 0.5
        ' + 1.0 with cover 50 gives 1.4.
        Dim allPierBaseDirs() As clsVector3D = ZenneVan.clsMatrixTools.GetSpaceBase(PierBaseDirX, _
                        Model.GravityVector, Model.VerticalBarFlangeDirection, 2 * Math.PI - Me.Rotation)
        Dim TransBAXDir As clsVector3D = PierBaseDirX
        Dim TransYAXDir As clsVector3D = allPierBaseDirs(0)
        Dim TransZAXDir As clsVector3D = allPierBaseDirs(1)
        Dim DeltaTotX As New clsVector3D
        DeltaTotX = TransBAXDir * (Me.Thickness + Me.Height - 2 * Me.ConcreteCover * 0.001)
        For i As Integer = 0 To PierRebarDiameters.Count - 1
            Dim PointTopStart As New clsPoint3D
            Dim PointBaseEnd As New clsPoint3D
            PointTopStart = P1B + (TransBAXDir * Me.ConcreteCover * 0.001) + TransZAXDir * PierRebarZ(i) + TransYAXDir * PierRebarY(i)
            PointBaseEnd = PointTopStart + DeltaTotX
            Dim RebarHereDrawPoints As New List(Of clsPoint3D)
            RebarHereDrawPoints.Add(PointTopStart)
            RebarHereDrawPoints.Add(PointBaseEnd)
            Dim DrawingRebarPier As New clsReinforcementBar(RebarHereDrawPoints)
            DrawingRebarPier.Diameter = PierRebarDiameters(i) * 1000
            ReDim Preserve aPolygons(0 To nNextIndex)
            DrawingRebarPier.ModelElementReference = Me
            aPolygons(nNextIndex) = DrawingRebarPier
            nNextIndex += 1
        Next


        'drawing stirrups---------------------------------------------------------------------
        Dim PointStartDirA1 As New clsPoint3D
        Dim PointStartDirA2 As New clsPoint3D
        Dim PointStartDirA3 As New clsPoint3D
        Dim PointStartDirA4 As New clsPoint3D

        ' Stirrup corners sit just inside the pier faces: each half-size is the pier dimension
        ' less two covers and one stirrup diameter, halved, so PierWidth 0.4, cover 30 and stirrup
        ' 8 give ±0.166. Because the axis points up, the negative term puts the first level cover
        ' plus 20 mm below the node. A1 to A4 go round the rectangle.
        PointStartDirA1 = P2P + TransYAXDir * (-(Me.PierWidth - 2 * Me.ConcreteCover * 0.001 - Me.PierShearRebarDiameter * 0.001)) * 0.5 + TransZAXDir * 0.5 * (-(Me.PierLenght - 2 * Me.ConcreteCover * 0.001 - Me.PierShearRebarDiameter * 0.001)) + ((-(Me.ConcreteCover) - 20)) * 0.001 * TransBAXDir

        PointStartDirA2 = P2P + TransYAXDir * (-(Me.PierWidth - 2 * Me.ConcreteCover * 0.001 - Me.PierShearRebarDiameter * 0.001)) * 0.5 + TransZAXDir * 0.5 * (Me.PierLenght - 2 * Me.ConcreteCover * 0.001 - Me.PierShearRebarDiameter * 0.001) + ((-(Me.ConcreteCover) - 20)) * 0.001 * TransBAXDir


        PointStartDirA3 = P2P + TransYAXDir * (Me.PierWidth - 2 * Me.ConcreteCover * 0.001 - Me.PierShearRebarDiameter * 0.001) * 0.5 + TransZAXDir * 0.5 * (Me.PierLenght - 2 * Me.ConcreteCover * 0.001 - Me.PierShearRebarDiameter * 0.001) + (-(Me.ConcreteCover) - 20) * 0.001 * TransBAXDir

        PointStartDirA4 = P2P + TransYAXDir * (Me.PierWidth - 2 * Me.ConcreteCover * 0.001 - Me.PierShearRebarDiameter * 0.001) * 0.5 + TransZAXDir * 0.5 * (-(Me.PierLenght - 2 * Me.ConcreteCover * 0.001 - Me.PierShearRebarDiameter * 0.001)) + (-(Me.ConcreteCover) - 20) * 0.001 * TransBAXDir
        ' Without a positive spacing the level would never move down and the loop would not end,
        ' so stirrups are skipped.
        If Me.PierShearRebarSpacing > 0 Then

            Dim DespAXis As Double = 0.0
            ' Levels step down by the spacing until the offset drops below Height less cover and
            ' 20 mm, and at least one level is always drawn. With Height 1.0, cover 30 and spacing
            ' 100 the limit is −0.95, so ten levels are drawn, from 0 down to −0.9.
            Do
                Dim PointStartDirCA1 As New clsPoint3D
                Dim PointStartDirCA2 As New clsPoint3D
                Dim PointStartDirCA3 As New clsPoint3D
                Dim PointStartDirCA4 As New clsPoint3D
                PointStartDirCA1 = PointStartDirA1 + TransBAXDir * DespAXis
                PointStartDirCA2 = PointStartDirA2 + TransBAXDir * DespAXis
                PointStartDirCA3 = PointStartDirA3 + TransBAXDir * DespAXis
                PointStartDirCA4 = PointStartDirA4 + TransBAXDir * DespAXis

                ' The four segments trace A1→A2→A3→A4→A1, giving one closed loop per level.
                Dim StirruplistA As New List(Of clsPoint3D)
                StirruplistA.Add(PointStartDirCA1)
                StirruplistA.Add(PointStartDirCA2)
                Dim StirruplistB As New List(Of clsPoint3D)
                StirruplistB.Add(PointStartDirCA2)
                StirruplistB.Add(PointStartDirCA3)
                Dim StirruplistC As New List(Of clsPoint3D)
                StirruplistC.Add(PointStartDirCA3)
                StirruplistC.Add(PointStartDirCA4)
                Dim StirruplistD As New List(Of clsPoint3D)
                StirruplistD.Add(PointStartDirCA4)
                StirruplistD.Add(PointStartDirCA1)
                'stirrup A1
                Dim StirrupBarA1 As New clsReinforcementBar(StirruplistA)
                ' The stirrup diameter is already in millimetres, so unlike the main bars it is
                ' not multiplied by 1000.
                StirrupBarA1.Diameter = Me.PierShearRebarDiameter
                ReDim Preserve aPolygons(0 To nNextIndex)
                StirrupBarA1.ModelElementReference = Me
                aPolygons(nNextIndex) = StirrupBarA1
                nNextIndex += 1
                'stirrup A2
                Dim StirrupBarA2 As New clsReinforcementBar(StirruplistB)
                StirrupBarA2.Diameter = Me.PierShearRebarDiameter
                ReDim Preserve aPolygons(0 To nNextIndex)
                StirrupBarA2.ModelElementReference = Me
                aPolygons(nNextIndex) = StirrupBarA2
                nNextIndex += 1
                'stirrup A3
                Dim StirrupBarA3 As New clsReinforcementBar(StirruplistC)
                StirrupBarA3.Diameter = Me.PierShearRebarDiameter
                ReDim Preserve aPolygons(0 To nNextIndex)
                StirrupBarA3.ModelElementReference = Me
                aPolygons(nNextIndex) = StirrupBarA3
                nNextIndex += 1
                'stirrup A4
                Dim StirrupBarA4 As New clsReinforcementBar(StirruplistD)
                StirrupBarA4.Diameter = Me.PierShearRebarDiameter
                ReDim Preserve aPolygons(0 To nNextIndex)
                StirrupBarA4.ModelElementReference = Me
                aPolygons(nNextIndex) = StirrupBarA4
                nNextIndex += 1


                DespAXis = DespAXis - (Me.PierShearRebarSpacing * 0.001)
            Loop Until (DespAXis < -(Me.Height - Me.ConcreteCover * 0.001 - 0.02))
        End If

        Dim Start As New clsPoint3D
        Dim X_Axis As New clsPoint3D
        Dim Y_Axis As New clsPoint3D

        ' The axis marker starts at the pad top centre P2P1. Its ends lie at 0.6 of Lenght along
        ' the length direction, 0.6 of Width along the first span base vector and 0.7 of Height
        ' along the second.
        Start.X = P2P1.X + BarDir.i * Me.Lenght * 0.6
        Start.Y = P2P1.Y + BarDir.j * Me.Lenght * 0.6
        Start.Z = P2P1.Z + BarDir.k * Me.Lenght * 0.6

        X_Axis.X = P2P1.X + vspanBaseX(0).i * Me.Width * 0.6
        X_Axis.Y = P2P1.Y + vspanBaseX(0).j * Me.Width * 0.6
        X_Axis.Z = P2P1.Z + vspanBaseX(0).k * Me.Width * 0.6

        Y_Axis.X = P2P1.X + vspanBaseX(1).i * Me.Height * 0.7
        Y_Axis.Y = P2P1.Y + vspanBaseX(1).j * Me.Height * 0.7
        Y_Axis.Z = P2P1.Z + vspanBaseX(1).k * Me.Height * 0.7


        Dim pointlist As New List(Of clsPoint3D)
        pointlist.Add(P2P1)
        pointlist.Add(Start)
        pointlist.Add(X_Axis)
        pointlist.Add(Y_Axis)
        Dim x1PolyLineAxis As New clsAxisSystem(pointlist)

        x1PolyLineAxis.ModelElementReference = Me

        ReDim Preserve aPolygons(0 To nNextIndex)
        aPolygons(nNextIndex) = x1PolyLineAxis
        nNextIndex += 1

        Return nNextIndex
    End Function

#Region "IDrawObject Implementation"
    ''' <summary>
    ''' Always returns True, so the footing is always treated as drawable.
    ''' </summary>
    Public ReadOnly Property IsDrawableElement() As Boolean Implements IDrawObject.IsDrawableElement
        Get
            Return True
        End Get
    End Property

   
    Public Property Rotation() As Double
        Get
            Return _Rotation
        End Get
        Set(ByVal value As Double)
            _Rotation = value
        End Set
    End Property

    Public Property Soil() As clsUIColumnFooting.Soils
        Get
            Return _Soil
        End Get
        Set(ByVal value As clsUIColumnFooting.Soils)
            _Soil = value
        End Set
    End Property

    Public Property ExposureClass() As DesignCode.ExposureClasses
        Get
            Return _ExposureClass
        End Get
        Set(ByVal value As DesignCode.ExposureClasses)
            _ExposureClass = value
        End Set
    End Property

    Public Property ShortTermLoad() As Boolean
        Get
            Return _ShortTermLoad
        End Get
        Set(ByVal value As Boolean)
            _ShortTermLoad = value
        End Set
    End Property

#End Region
End Class
