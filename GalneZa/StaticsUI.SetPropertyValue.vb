Imports System.Math
Imports ZenneVan.clsMath
Imports ZenneVan.clsAlgebra
Imports ZenneVan.clsTextConversion
Imports JalmeTra
Imports JalmeTra.clsEnvironment
Imports JalmeTra.DC1990
Imports JalmeTra.DC1990.clsLimitState
Imports JalmeTra.DC1990.clsBrimevioParameters
Imports JalmeTra.clsSolidSections
Imports BrimevioFileIO



Partial Public Class StaticsUI
    Inherits System.Windows.Forms.UserControl

#Region "Set properties"


    ''' <summary>
    ''' Sets one setting on oObject from a name and its text. oObject is late bound, so each member
    ''' is looked up at run time. An object without the named member throws MissingMemberException
    ''' instead of failing to compile. Names that match no Case are ignored without error.
    ''' </summary>
    Private Sub SetPropertyValue(ByVal oObject As Object, ByVal szPropertyName As String, ByVal szPropertyValue As String)

        ' Only the name is lowercased, so keys match in any case. The value keeps its case, which
        ' matters for the exposure classes below.
        Select Case szPropertyName.ToLower

            'Set SubhyGeneral Properties
            Case "name" : oObject.Name = szPropertyValue
            ' Name, id, member and release values are stored exactly as given, without trimming.
            Case "id" : oObject.Id = szPropertyValue
            ' CDbl and CInt read the decimal separator of the current culture. Empty or
            ' non-numeric text throws InvalidCastException. The throw comes before the assignment,
            ' so the object keeps its previous value.
            Case "x" : oObject.x = CDbl(szPropertyValue.Trim)
            ' As with x, the text is trimmed before conversion, so surrounding spaces are removed
            ' first; a Nothing value throws NullReferenceException at Trim.
            Case "y" : oObject.y = CDbl(szPropertyValue.Trim)
            Case "z" : oObject.z = CDbl(szPropertyValue.Trim)
            ' rotationangle and rotation are separate keys that write separate properties,
            ' RotationAngle and Rotation; neither sets the other.
            Case "rotationangle" : oObject.RotationAngle = CDbl(szPropertyValue.Trim)
            ' The force components fx, fy and fz and the moments mx, my and mz are each converted
            ' on their own, so one bad value stops only its own call.
            Case "fx" : oObject.FX = CDbl(szPropertyValue.Trim)
            Case "rotation" : oObject.Rotation = CDbl(szPropertyValue.Trim)
            Case "fy" : oObject.FY = CDbl(szPropertyValue.Trim)
            Case "fz" : oObject.FZ = CDbl(szPropertyValue.Trim)
            Case "mx" : oObject.MX = CDbl(szPropertyValue.Trim)
            Case "my" : oObject.MY = CDbl(szPropertyValue.Trim)
            Case "mz" : oObject.MZ = CDbl(szPropertyValue.Trim)
            Case "member" : oObject.Member = szPropertyValue
            ' The qx, qy and qz keys write XDirection, YDirection and ZDirection. The start and
            ' end keys below do the same for each end of the load.
            Case "qx" : oObject.XDirection = CDbl(szPropertyValue.Trim)
            Case "qy" : oObject.YDirection = CDbl(szPropertyValue.Trim)
            Case "qz" : oObject.ZDirection = CDbl(szPropertyValue.Trim)
            Case "qxstart" : oObject.XDirectionStart = CDbl(szPropertyValue.Trim)
            Case "qystart" : oObject.YDirectionStart = CDbl(szPropertyValue.Trim)
            Case "qzstart" : oObject.ZDirectionStart = CDbl(szPropertyValue.Trim)
            Case "qxend" : oObject.XDirectionEnd = CDbl(szPropertyValue.Trim)
            Case "qyend" : oObject.YDirectionEnd = CDbl(szPropertyValue.Trim)
            Case "qzend" : oObject.ZDirectionEnd = CDbl(szPropertyValue.Trim)
            ' Flags are not parsed here; the raw text, untrimmed, goes to GetBooleanValue and its
            ' result is assigned.
            Case "isprojected" : oObject.IsProjectedLoad = GetBooleanValue(szPropertyValue)
            ' tx, ty, tz, rx, ry and rz are six separate flags, each set only by its own key.
            Case "tx" : oObject.TX = GetBooleanValue(szPropertyValue)
            Case "ty" : oObject.TY = GetBooleanValue(szPropertyValue)
            Case "tz" : oObject.TZ = GetBooleanValue(szPropertyValue)
            Case "rx" : oObject.RX = GetBooleanValue(szPropertyValue)
            Case "ry" : oObject.RY = GetBooleanValue(szPropertyValue)
            Case "rz" : oObject.RZ = GetBooleanValue(szPropertyValue)

                'Set Concrete Member Specific Properties
            Case "ductilityclass" : oObject.DuctilityClass = szPropertyValue
            ' A steelmodel key matches this Case but runs no statement, so it is consumed without
            ' changing oObject.
            Case "steelmodel"
            ' From here on, numeric text is passed to CDbl or CInt without Trim, unlike the
            ' coordinate, force and load keys above.
            Case "concretecover" : oObject.ConcreteCover = CDbl(szPropertyValue)
            Case "shorttermload" : oObject.ShortTermLoad = GetBooleanValue(szPropertyValue)
            ' The value of this key is matched against the exposure class names in the nested
            ' Select below.
            Case "exposureclass"
                ' This match is case-sensitive: "XC1" gives the enum value, while "xc1" falls
                ' through to Case Else.
                Select Case szPropertyValue
                    ' For example, the value "X0" assigns DesignCode.ExposureClasses.X0 rather
                    ' than the text itself.
                    Case "X0" : oObject.ExposureClass = DesignCode.ExposureClasses.X0
                    Case "XC1" : oObject.ExposureClass = DesignCode.ExposureClasses.XC1

                    Case "XC2" : oObject.ExposureClass = DesignCode.ExposureClasses.XC2
                    Case "XC3" : oObject.ExposureClass = DesignCode.ExposureClasses.XC3

                    Case "XC4" : oObject.ExposureClass = DesignCode.ExposureClasses.XC4


                    ' The XD1 to XD3 cases follow the same pattern as the XC cases, one enum
                    ' member per exact string.
                    Case "XD1" : oObject.ExposureClass = DesignCode.ExposureClasses.XD1

                    Case "XD2" : oObject.ExposureClass = DesignCode.ExposureClasses.XD2

                    Case "XD3" : oObject.ExposureClass = DesignCode.ExposureClasses.XD3



                    ' The XS1 to XS3 cases map in the same way; any value not listed here reaches
                    ' the Case Else.
                    Case "XS1" : oObject.ExposureClass = DesignCode.ExposureClasses.XS1

                    Case "XS2" : oObject.ExposureClass = DesignCode.ExposureClasses.XS2

                    Case "XS3" : oObject.ExposureClass = DesignCode.ExposureClasses.XS3

                    ' Any other text is passed on unchanged, so the ExposureClass property decides
                    ' how it is converted.
                    Case Else : oObject.ExposureClass = szPropertyValue
                End Select
            ' The two support widths are stored independently; neither value is checked against
            ' the other.
            Case "othersupportwidth" : oObject.OtherSupportWidth = CDbl(szPropertyValue)
            Case "membersupportwidth" : oObject.MemberSupportWidth = CDbl(szPropertyValue)
            ' The member is written as UseManualMemberwidth. Visual Basic late binding ignores
            ' case, so this still finds a property spelled with a capital W.
            Case "usemanualmemberwidth" : oObject.UseManualMemberwidth = GetBooleanValue(szPropertyValue)
            ' usesecondaryeffects, like steelmodel, is matched but assigns nothing.
            Case "usesecondaryeffects"

                'Set wood member proprties
            Case "bucklinglenghtz" : oObject.BucklingLenghtZ = ZenneVan.clsTextConversion.StringToDouble(szPropertyValue)
            ' Keys keep the property spelling "lenght". A name spelled "length" matches no Case
            ' and is silently ignored.
            Case "bucklinglenghty" : oObject.BucklingLenghtY = ZenneVan.clsTextConversion.StringToDouble(szPropertyValue)
            ' CInt on text rounds a fraction to the nearest integer, taking the even one on a tie:
            ' "2.5" gives 2 and "3.5" gives 4. Values outside the Int32 range throw
            ' OverflowException.
            Case "bucklingtypez" : oObject.BucklingTypeZ = CInt(szPropertyValue)
            ' Both buckling types use CInt, so "1.5" rounds to 2 before assignment.
            Case "bucklingtypey" : oObject.BucklingTypeY = CInt(szPropertyValue)
            ' The coordinate system and the reference for positions are stored as integers.
            Case "coordinatesystem" : oObject.CoordinateSystem = CInt(szPropertyValue)
            Case "positionfrom" : oObject.PositionFrom = CInt(szPropertyValue)
            ' The single position and the start and end positions are separate doubles, and no
            ' order between start and end is enforced here.
            Case "position" : oObject.Position = CDbl(szPropertyValue)
            Case "startposition" : oObject.StartPosition = CDbl(szPropertyValue)
            Case "endposition" : oObject.EndPosition = CDbl(szPropertyValue)
            Case "addselfweights" : oObject.AddSelfWeights = GetBooleanValue(szPropertyValue)
            Case "loadlevel" : oObject.LoadLevel = CDbl(szPropertyValue)
            Case "loadduration" : oObject.LoadDuration = CInt(szPropertyValue)
            Case "serviceclass" : oObject.ServiceClass = CInt(szPropertyValue)
            ' Lateral buckling lengths for the lower and upper sides are set on their own keys.
            Case "ltbucklinglenghtlower" : oObject.LTBucklingLenghtLower = CDbl(szPropertyValue)
            Case "ltbucklinglenghtupper" : oObject.LTBucklingLenghtUpper = CDbl(szPropertyValue)
            ' Unlike bucklingtypez and bucklingtypey, these types are converted with CDbl. Any
            ' further conversion to the property's type happens in the late-bound assignment.
            Case "ltbucklingtypelower" : oObject.LTBucklingTypeLower = CDbl(szPropertyValue)
            Case "ltbucklingtypeupper" : oObject.LTBucklingTypeUpper = CDbl(szPropertyValue)
            Case "useplastictheory" : oObject.UsePlasticTheory = GetBooleanValue(szPropertyValue)
            Case "automaticdistributions" : oObject.AutomaticDistributions = GetBooleanValue(szPropertyValue)
            Case "endrelease" : oObject.EndRelease = szPropertyValue
            Case "startrelease" : oObject.StartRelease = szPropertyValue
            ' The key and the property both use the spelling "lenght"; "fulllength" would match no
            ' Case.
            Case "fulllenght" : oObject.FullLenght = GetBooleanValue(szPropertyValue)
            Case "shearwithconcentratedload" : oObject.ShearWithConcentratedLoad = GetBooleanValue(szPropertyValue)
            Case "theta" : oObject.Theta = CDbl(szPropertyValue)
            ' Each manual buckling length works alongside a separate UseManualBucklingLenght flag
            ' below; setting the length does not set the flag.
            Case "manualbucklinglenghty" : oObject.ManualBucklingLenghtY = CDbl(szPropertyValue)
            Case "manualbucklinglenghtz" : oObject.ManualBucklingLenghtZ = CDbl(szPropertyValue)
            Case "usemanualbucklinglenghty" : oObject.UseManualBucklingLenghtY = GetBooleanValue(szPropertyValue)
            Case "usemanualbucklinglenghtz" : oObject.UseManualBucklingLenghtZ = GetBooleanValue(szPropertyValue)

            ' The base plane is stored as an integer, while elevation and grid spacing are
            ' doubles.
            Case "baseplane" : oObject.BasePlane = CInt(szPropertyValue)
            Case "elevation" : oObject.Elevation = CDbl(szPropertyValue)
            Case "gridspacing" : oObject.GridSpacing = CDbl(szPropertyValue)
            ' These two flags are set independently of the LT buckling lengths and types above.
            Case "usemanualltbupper" : oObject.UseManualLTBUpper = GetBooleanValue(szPropertyValue)
            Case "usemanualltblower" : oObject.UseManualLTBLower = GetBooleanValue(szPropertyValue)
            Case "finishingagainstmoisture" : oObject.FinishingAgainstMoisture = GetBooleanValue(szPropertyValue)
                ' Additional variables specific for zones
            Case "shearrebardiameter" : oObject.ShearRebarDiameter = CDbl(szPropertyValue)
            ' The same property is also written by the shearspacing key further down.
            Case "shearrebardivision" : oObject.ShearRebarDivision = CInt(szPropertyValue)

            ' Column counts in Y and Z are whole numbers, so fractional text is rounded by CInt.
            Case "numberofcolumnsy" : oObject.NumberOfColumnsY = CInt(szPropertyValue)
            Case "numberofcolumnsz" : oObject.NumberOfColumnsZ = CInt(szPropertyValue)
            Case "doubleshearrebars" : oObject.DoubleShearRebars = GetBooleanValue(szPropertyValue)
            ' Layer counts, quantities and corner quantities are integers, while each matching
            ' diameter is a double.
            Case "toplayers" : oObject.TopLayers = CInt(szPropertyValue)
            Case "bottomlayers" : oObject.BottomLayers = CInt(szPropertyValue)
            Case "topcornersquantity" : oObject.TopCornersQuantity = CInt(szPropertyValue)
            Case "bottomcornersquantity" : oObject.BottomCornersQuantity = CInt(szPropertyValue)
            Case "topquantity" : oObject.TopQuantity = CInt(szPropertyValue)
            Case "bottomquantity" : oObject.BottomQuantity = CInt(szPropertyValue)
            Case "sidequantity" : oObject.SideQuantity = CInt(szPropertyValue)
            Case "sidediameter" : oObject.SideDiameter = CDbl(szPropertyValue)
            Case "topdiameter" : oObject.TopDiameter = CDbl(szPropertyValue)
            Case "bottomdiameter" : oObject.BottomDiameter = CDbl(szPropertyValue)
            Case "topcornerdiameter" : oObject.TopCornerDiameter = CDbl(szPropertyValue)
            Case "bottomcornerdiameter" : oObject.BottomCornerDiameter = CDbl(szPropertyValue)
            ' The circular quantity and diameter are written on separate keys, so each may be sent
            ' alone.
            Case "circularquantity" : oObject.CircularQuantity = CInt(szPropertyValue)
            Case "circulardiameter" : oObject.CircularDiameter = CDbl(szPropertyValue)

            ' The key "lenght" writes Lenght; this Select has no Case for "length".
            Case "height" : oObject.Height = CDbl(szPropertyValue)
            Case "width" : oObject.Width = CDbl(szPropertyValue)
            Case "lenght" : oObject.Lenght = CDbl(szPropertyValue)
                ' Additional variables specific for Plane elements

            Case "thickness" : oObject.Thickness = CDbl(szPropertyValue)
                ' Additional variables specific for Pile elements
            Case "pierlenght" : oObject.PierLenght = CDbl(szPropertyValue)
            ' The pier dimensions go to their own properties and are not tied to height and width
            ' above.
            Case "pierwidth" : oObject.PierWidth = CDbl(szPropertyValue)


                ' Variables that control the geotechnical elements
            Case "groundloading" : oObject.GroundLoading = CDbl(szPropertyValue)
            ' Select Case compares whole strings, so "frictionangle" and "friction" reach
            ' different properties and neither key matches the other.
            Case "frictionangle" : oObject.FrictionAngle = CDbl(szPropertyValue)
            Case "friction" : oObject.Friction = CDbl(szPropertyValue)
            Case "fillheight" : oObject.FillHeight = CDbl(szPropertyValue)
            ' cu is read as a double and drained as a flag; both are stored with no check between
            ' them.
            Case "cu" : oObject.Cu = CDbl(szPropertyValue)
            Case "drained" : oObject.Drained = GetBooleanValue(szPropertyValue)
            Case "earthdensity" : oObject.EarthDensity = CDbl(szPropertyValue)
            ' The key "soiltype" writes the property Soil.
            Case "soiltype" : oObject.Soil = CInt(szPropertyValue)
            ' The key is spelled "agregate", matching the property name Agregate.
            Case "agregate" : oObject.Agregate = CInt(szPropertyValue)
                ' Variables that control deckings
            Case "floorbeam" : oObject.FloorBeam = GetBooleanValue(szPropertyValue)
            ' Floor flags go through GetBooleanValue, while widths and thicknesses are converted
            ' with CDbl.
            Case "floorwidth" : oObject.FloorWidth = CDbl(szPropertyValue)
            Case "floorsupportedonfoursides" : oObject.FloorSupportedOnFourSides = GetBooleanValue(szPropertyValue)
                ' clsSteelModelData
            Case "glueconnection" : oObject.GlueConnection = CDbl(szPropertyValue)
            Case "distancebetweenbeams" : oObject.DistanceBetweenBeams = CDbl(szPropertyValue)
            Case "floorslabthickness" : oObject.FloorSlabThickness = CDbl(szPropertyValue)
            Case "floorstiffeners" : oObject.FloorStiffeners = GetBooleanValue(szPropertyValue)

                'clsUIConcreteMember
            Case "cementclass" : Select Case szPropertyValue.ToLower
                    ' The value is lowercased first, so "S" and "s" both match. Text other than s,
                    ' n or r matches no inner Case and leaves CementClass unchanged without error.
                    Case "s" : oObject.CementClass = clsUIConcreteMember.CementClasses.S
                    Case "n" : oObject.CementClass = clsUIConcreteMember.CementClasses.N
                    Case "r" : oObject.CementClass = clsUIConcreteMember.CementClasses.R
                End Select
            ' The drying time is a double, and the drying-outside flag is set separately.
            Case "dryingtime" : oObject.DryingTime = CDbl(szPropertyValue)
            Case "dryingoutside" : oObject.DryingOutside = GetBooleanValue(szPropertyValue)
                'Serviceability
            Case "displacementlimitzlocaltype" : oObject.DisplacementLimitZLocalType = CInt(szPropertyValue)
            ' For each axis, Z and Y, and each scope, local and global, there is a type and a
            ' divisor read with CInt and a value read with CDbl.
            Case "displacementlimitzglobaltype" : oObject.DisplacementLimitZGlobalType = CInt(szPropertyValue)
            Case "displacementlimitzlocalvalue" : oObject.DisplacementLimitZLocalValue = CDbl(szPropertyValue)
            Case "displacementlimitzglobalvalue" : oObject.DisplacementLimitZGlobalValue = CDbl(szPropertyValue)
            Case "displacementlimitzlocaldiv" : oObject.DisplacementLimitZLocalDiv = CInt(szPropertyValue)
            Case "displacementlimitzglobaldiv" : oObject.DisplacementLimitZGlobalDiv = CInt(szPropertyValue)
            Case "displacementlimitylocaltype" : oObject.DisplacementLimitYLocalType = CInt(szPropertyValue)
            Case "displacementlimityglobaltype" : oObject.DisplacementLimitYGlobalType = CInt(szPropertyValue)
            Case "displacementlimitylocalvalue" : oObject.DisplacementLimitYLocalValue = CDbl(szPropertyValue)
            Case "displacementlimityglobalvalue" : oObject.DisplacementLimitYGlobalValue = CDbl(szPropertyValue)
            Case "displacementlimitylocaldiv" : oObject.DisplacementLimitYLocalDiv = CInt(szPropertyValue)
            Case "displacementlimityglobaldiv" : oObject.DisplacementLimitYGlobalDiv = CInt(szPropertyValue)
                'Geotechnical funyctions
            Case "allowedpressure" : oObject.AllowedPressure = CDbl(szPropertyValue)
            ' The allowed pressure and the flag that enables it are set on separate keys and may
            ' arrive in either order.
            Case "useallowedpressure" : oObject.UseAllowedPressure = GetBooleanValue(szPropertyValue)
            Case "cohesion" : oObject.Cohesion = CDbl(szPropertyValue)

                'Slab parameters
            Case "slabxtopdiameter" : oObject.SlabXTopDiameter = CDbl(szPropertyValue)
            Case "slabytopdiameter" : oObject.SlabYTopDiameter = CDbl(szPropertyValue)
            ' The lowercase member names here still bind to the slab diameter properties, because
            ' late binding in Visual Basic ignores case.
            Case "slabxbottomdiameter" : oObject.slabXbottomdiameter = CDbl(szPropertyValue)
            Case "slabybottomdiameter" : oObject.slabybottomdiameter = CDbl(szPropertyValue)
            ' Spacings are stored as whole numbers, so fractional text is rounded as described for
            ' CInt above.
            Case "slabxtopspacing" : oObject.SlabXTopSpacing = CInt(szPropertyValue)
            Case "slabytopspacing" : oObject.SlabYTopSpacing = CInt(szPropertyValue)
            Case "slabxbottomspacing" : oObject.SlabXBottomSpacing = CInt(szPropertyValue)
            Case "slabybottomspacing" : oObject.SlabYBottomSpacing = CInt(szPropertyValue)
            ' The pier diameter and the pier shear rebar diameter are doubles, while the pier
            ' shear rebar spacing is rounded to an integer.
            Case "pierdiameter" : oObject.PierDiameter = CDbl(szPropertyValue)
            Case "piershearrebardiameter" : oObject.PierShearRebarDiameter = CDbl(szPropertyValue)
            Case "piershearrebarspacing" : oObject.PierShearRebarSpacing = CInt(szPropertyValue)
            ' The pier counts in x and y are integers read with CInt.
            Case "piernx" : oObject.PierNx = CInt(szPropertyValue)
            Case "pierny" : oObject.PierNy = CInt(szPropertyValue)

                'Random crap
            Case "znegqty"
                ' These keys are aliases for bottomquantity, topquantity, bottomdiameter,
                ' topdiameter, sidequantity and sidediameter and write the same properties. When
                ' both forms arrive, the later call wins.
                oObject.BottomQuantity = CInt(szPropertyValue)
            Case "zposqty"
                oObject.TopQuantity = CInt(szPropertyValue)
            ' Diameters given under these keys are converted with CDbl, just as topdiameter and
            ' bottomdiameter are.
            Case "znegdia"
                oObject.BottomDiameter = CDbl(szPropertyValue)
            Case "zposdia"
                oObject.TopDiameter = CDbl(szPropertyValue)
            Case "yqty"
                oObject.SideQuantity = CInt(szPropertyValue)
            Case "ydia"
                oObject.SideDiameter = CDbl(szPropertyValue)

                'Steel connections
            Case "shearspacing" : oObject.ShearRebarDivision = CInt(szPropertyValue)
            Case "sheardia" : oObject.ShearRebarDiameter = CDbl(szPropertyValue)
            ' Welda and Gap are plain doubles, with no range check on the value.
            Case "welda" : oObject.Welda = CDbl(szPropertyValue)
            Case "gap" : oObject.Gap = CDbl(szPropertyValue)

        End Select
    End Sub
#End Region

End Class
