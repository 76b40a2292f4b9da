' Handles a selection in the structural model: the chosen object is toggled in the graphics view's
' selection dictionary and selected in the tree view. The list of selected UI objects is then
' rebuilt from the tree's selected nodes, and the panels that show that list are refreshed.
' Element tabs beyond Properties and Statics are stripped each time. For exactly one object, the
' results page and freshly built design tabs are filled. The properties panel is chosen from the
' element type shared by the whole selection, and any mix of types gets the empty panel. Every
' panel and design control is a single reused instance that is reattached to new or emptied tab
' pages on each call, so its data must be reassigned and UpdateControl or UpdateForm called every
' time.
Imports JalmeTra
Imports BrimevioGlobals
Imports BrimevioFileIO
Imports BrimevioStatics
Imports Microsoft.Office.Interop
Imports ZenneVan.clsMathUtilities
Imports BrimevioPrint
Imports ColumnFooting
Imports BrimevioUI
Imports PririTix

Partial Public Class StaticsUI
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' oSelectedNode is late-bound and must expose a UIObject member. With bMultiSelect False the
    ''' earlier selection is dropped before the new node is selected; with True the node is toggled
    ''' into the existing selection.
    ''' </summary>
    Public Sub SelectObject(ByVal oSelectedNode As Object, Optional ByVal bMultiSelect As Boolean = False)


        ' The list is emptied first so it can be rebuilt from the tree's selected nodes below; for
        ' a Nothing node it stays empty.
        SelectedUIObjects.Clear()

        ' A Nothing node skips every selection and tab update and only shows the empty properties
        ' panel in the Else branch.
        If Not (oSelectedNode Is Nothing) Then


            '///////////////////////////////////////////////////////////////////
            ' Update Property tab

            Dim oUIObject As clsUIObject = oSelectedNode.UIObject


            ' RemoveSelectedObjects runs only in single-select mode, so a multi-select click keeps
            ' what was already selected and adds to or subtracts from it.
            If Not bMultiSelect Then RemoveSelectedObjects()

            ' Select the Object in the tree view
            tvwNodeSelect(oSelectedNode, bMultiSelect)

            ' Select the Object in the OGDIView
            ' Add object to the selection list and dictionary, or 
            ' remove if it is already selected
            '///////////////////////////////////////////////////////////////////
            Dim bMixedSelection As Boolean = False
            ' Members is the starting value. If the toggle below leaves the dictionary empty, the
            ' loop never overwrites it and the member branch still runs on whatever
            ' SelectedUIObjects holds.
            Dim enuCompoundElementType As clsObjectSelection.ElementTypes = clsObjectSelection.ElementTypes.Members
            Dim bFirstElementSet As Boolean = False

            Dim oNewSelection As New clsObjectSelection

            ' The UI object's Id is the dictionary key. Clicking an object that is already in the
            ' dictionary removes it, so a second click on the same object deselects it.
            Dim lKey As Long = oUIObject.Id
            oNewSelection.Id = oUIObject.Id
            oNewSelection.ObjectName = oUIObject.Name
            oNewSelection.ElementType = oUIObject.ElementType

            With oGDIView.SelectedObjects()
                If .ContainsKey(lKey) Then
                    .Remove(lKey)
                Else
                    .Add(lKey, oNewSelection)
                End If
            End With

            ' The first entry seeds the common element type, and any later entry with another type
            ' flags the selection as mixed. Example: a member and a support selected together
            ' leave enuCompoundElementType as the first entry's type and set bMixedSelection to
            ' True.
            For Each oElement As clsObjectSelection In oGDIView.SelectedObjects.Values
                If Not bFirstElementSet Then
                    enuCompoundElementType = oElement.ElementType
                    bFirstElementSet = True
                Else
                    If enuCompoundElementType <> oElement.ElementType Then
                        bMixedSelection = True
                    End If
                End If
            Next

            ' SelectedUIObjects comes from the tree view's selected nodes and not from the
            ' graphics dictionary walked above. The properties panels therefore receive the tree's
            ' view of the selection, while the mixed-type test uses the dictionary.
            If SelectedNodes.Count >= 1 Then

                For Each oNode As Object In SelectedNodes.SelectedTreeNodes
                    SelectedUIObjects.Add(oNode.UIObject)
                Next

            End If
            '///////////////////////////////////////////////////////////////////

            '///////////////////////////////////////////////////////////////////
            ' Add tabs to the TabControl_Element
            ' if they are not already added
            '///////////////////////////////////////////////////////////////////
            If TabControl_Element.TabPages.Count > 1 Then
                ' ToList takes a snapshot so pages can be removed from TabPages while looping. The
                ' Properties page keeps its controls, the Statics page is only emptied, and every
                ' other page is removed and disposed.
                For Each oTabpage As TabPage In TabControl_Element.TabPages.Cast(Of TabPage).ToList()
                    Select Case oTabpage.Name
                        Case "TabPage_Properties"
                        Case "TabPage_Statics"
                            oTabpage.Controls.Clear()
                        Case Else
                            TabControl_Element.TabPages.Remove(oTabpage)
                            oTabpage.Controls.Clear()
                            oTabpage.Dispose()
                    End Select
                Next
            End If
            '///////////////////////////////////////////////////////////////////

            '///////////////////////////////////////////////////////////////////
            ' Update Results and Design tab
            '///////////////////////////////////////////////////////////////////
            If Not SelectedUIObjects Is Nothing And SelectedUIObjects.Count = 1 Then

                ' Results
                ShowElementResults(SelectedUIObjects.Item(0))

                ' Design
                ShowElementDesignTabs(SelectedUIObjects.Item(0))

                ' Select the first tab
                If TabControl_Element.TabCount >= (PropertiesFormActiveTabIndex + 1) Then
                    ' The remembered tab index is restored when that many tabs exist; otherwise
                    ' the last tab is chosen. Example: with a remembered index of 3 and a node
                    ' selected, which gets no design tabs, TabCount is 2, so index 1 is selected.
                    TabControl_Element.SelectTab(PropertiesFormActiveTabIndex)
                Else
                    TabControl_Element.SelectTab(TabControl_Element.TabCount - 1)
                End If

            End If

            ' The open copy/move form is handed the same list instance this method just filled.
            If ofrmCopyMove.Visible Then
                ofrmCopyMove.UIObjectsToCopyMove = SelectedUIObjects
            End If

            ' A mixed selection shows the empty panel and stops here, after the tree, dictionary,
            ' results and design tabs have already been updated.
            If bMixedSelection = True Then
                ShowEmptyPropertiesTab()
                Exit Sub
            End If


            ' For members, the material must also match. Each object gets a code (1 steel, 2
            ' concrete, 3 timber), and the first object's code is compared with each following
            ' one.
            If enuCompoundElementType = clsObjectSelection.ElementTypes.Members Then

                Dim bFirstElementTypeSet As Boolean = False
                Dim iFirstElementType As Integer

                ' This loop reuses the oUIObject local declared above instead of a new variable,
                ' so after the loop it holds the last selected object.
                For Each oUIObject In SelectedUIObjects
                    If bFirstElementTypeSet = False Then
                        ' Example: if the first object is a steel member, iFirstElementType is 1;
                        ' a concrete member later in the list fails the check against 2 and shows
                        ' the empty panel.
                        If TypeOf (oUIObject) Is clsUISteelMember Then
                            iFirstElementType = 1
                        End If
                        If TypeOf (oUIObject) Is clsUIConcreteMember Then
                            iFirstElementType = 2
                        End If
                        If TypeOf (oUIObject) Is clsUITimberMember Then
                            iFirstElementType = 3
                        End If
                        bFirstElementTypeSet = True
                    Else
                        If TypeOf (oUIObject) Is clsUISteelMember And iFirstElementType <> 1 Then
                            ShowEmptyPropertiesTab()
                            Exit Sub
                        End If
                        If TypeOf (oUIObject) Is clsUIConcreteMember And iFirstElementType <> 2 Then
                            ShowEmptyPropertiesTab()
                            Exit Sub
                        End If
                        If TypeOf (oUIObject) Is clsUITimberMember And iFirstElementType <> 3 Then
                            ShowEmptyPropertiesTab()
                            Exit Sub
                        End If
                    End If
                Next


                ' This is reached only when every selected member has the same material as the
                ' first, or when the list is empty.
                ShowMemberProperties(SelectedUIObjects)

            End If

            ' These blocks are separate If statements, but enuCompoundElementType holds one value,
            ' so at most one properties panel is shown per call.
            If enuCompoundElementType = clsObjectSelection.ElementTypes.Supports Then

                ShowSupportProperties(SelectedUIObjects)

            End If

            If enuCompoundElementType = clsObjectSelection.ElementTypes.Nodes Then

                ShowNodeProperties(SelectedUIObjects)

            End If

            If enuCompoundElementType = clsObjectSelection.ElementTypes.ColumnFooting Then

                ShowColumnFootingProperties(SelectedUIObjects)

            End If

            ' Truss joints get the same consistency check with one code. The first object sets
            ' code 1 only if it is a truss joint, and a later truss joint after a non-joint first
            ' object makes the selection count as mixed.
            If enuCompoundElementType = clsObjectSelection.ElementTypes.TrussJoints Then

                Dim bFirstElementTypeSet As Boolean = False
                Dim iFirstElementType As Integer

                ' As in the member branch, the loop variable is the outer oUIObject local.
                For Each oUIObject In SelectedUIObjects
                    If bFirstElementTypeSet = False Then
                        If TypeOf (oUIObject) Is clsUITrussJoint Then
                            iFirstElementType = 1
                        End If
                        bFirstElementTypeSet = True
                    Else
                        If TypeOf (oUIObject) Is clsUITrussJoint And iFirstElementType <> 1 Then
                            ShowEmptyPropertiesTab()
                            Exit Sub
                        End If
                    End If
                Next


                ShowTRussJointProperties(SelectedUIObjects)

            End If

            ' For loads, only the first selected object's type picks the panel, and Item(0)
            ' assumes the list is not empty. A load of any other type leaves the Properties page
            ' as it was.
            If enuCompoundElementType = clsObjectSelection.ElementTypes.Loads Then
                If TypeOf (SelectedUIObjects.Item(0)) Is clsUIContinuousTrapezoidalLoad Then
                    ShowTrapezoidalLoadProperties(SelectedUIObjects)
                End If
                If TypeOf (SelectedUIObjects.Item(0)) Is clsUIForceOnMember Then
                    ShowForceOnMemberProperties(SelectedUIObjects)
                End If
            End If
        Else

            ' Only the properties panel is reset here; the element tabs and the graphics selection
            ' are left unchanged.
            ShowEmptyPropertiesTab()

        End If
    End Sub

    ''' <summary>
    ''' Besides the selection, the member panel receives every self-weight load found in the model's
    ''' load list, gathered fresh on each call.
    ''' </summary>
    Private Sub ShowMemberProperties(ByVal UIObjects As List(Of clsUIObject))

        oPropertiesMember.SelectedUIObjects = UIObjects

        Dim oUISelfweights As New List(Of clsUISelfWeight)

        ' Only loads of type clsUISelfWeight are kept; other load types in LoadList are skipped.
        For Each oUILoad As clsUILoad In DataModel.LoadList
            If TypeOf (oUILoad) Is clsUISelfWeight Then
                oUISelfweights.Add(CType(oUILoad, clsUISelfWeight))
            End If
        Next

        oPropertiesMember.UISelfWeights = oUISelfweights

        ' UpdateForm runs before the panel is attached, so the panel has already been refreshed
        ' when it appears.
        oPropertiesMember.UpdateForm()

        ' Add to the Properties tab
        If TabPage_Properties.Controls.Count = 0 Then
            ' An empty page simply receives the panel. The next test then sees the panel as its
            ' first control and leaves it alone.
            TabPage_Properties.Controls.Add(oPropertiesMember)
        End If
        ' If another panel or the empty placeholder occupies the page, the page is cleared and
        ' this panel is added, so the panel ends up as the page's only control. Re-adding a panel
        ' that is already shown is avoided.
        If TypeOf (TabPage_Properties.Controls.Item(0)) Is PropertiesMember = False Then
            TabPage_Properties.Controls.Clear()
            TabPage_Properties.Controls.Add(oPropertiesMember)
        End If
    End Sub

    ''' <summary>
    ''' This follows the same pattern as the member panel, but no loads are gathered; only the
    ''' selection is handed over before UpdateForm.
    ''' </summary>
    Private Sub ShowColumnFootingProperties(ByVal UIObjects As List(Of clsUIObject))

        oPropertiesColumnFooting.SelectedUIObjects = UIObjects

        oPropertiesColumnFooting.UpdateForm()

        ' Add to the Properties tab
        If TabPage_Properties.Controls.Count = 0 Then
            TabPage_Properties.Controls.Add(oPropertiesColumnFooting)
        End If
        ' Swapping from any other panel type clears the page before the column footing panel is
        ' added.
        If TypeOf (TabPage_Properties.Controls.Item(0)) Is PropertiesColumnFooting = False Then
            TabPage_Properties.Controls.Clear()
            TabPage_Properties.Controls.Add(oPropertiesColumnFooting)
        End If
    End Sub

    ''' <summary>
    ''' The truss joint panel takes the whole selection list, which the caller has checked to
    ''' contain only truss joints.
    ''' </summary>
    Private Sub ShowTRussJointProperties(ByVal UIObjects As List(Of clsUIObject))

        oPropertiesTrussJoint.SelectedUIObjects = UIObjects

        oPropertiesTrussJoint.UpdateForm()

        ' Add to the Properties tab
        If TabPage_Properties.Controls.Count = 0 Then
            TabPage_Properties.Controls.Add(oPropertiesTrussJoint)
        End If
        ' When the truss joint panel is already the first control, the page is left untouched.
        If TypeOf (TabPage_Properties.Controls.Item(0)) Is PropertiesTrussJoint = False Then
            TabPage_Properties.Controls.Clear()
            TabPage_Properties.Controls.Add(oPropertiesTrussJoint)
        End If
    End Sub

    ''' <summary>
    ''' Supports have no type-consistency check in the caller; any selection whose dictionary
    ''' entries are all supports reaches here.
    ''' </summary>
    Private Sub ShowSupportProperties(ByVal UIObjects As List(Of clsUIObject))

        oPropertiesSupport.SelectedUIObjects = UIObjects

        oPropertiesSupport.UpdateForm()

        ' Add to the Properties tab
        If TabPage_Properties.Controls.Count = 0 Then
            TabPage_Properties.Controls.Add(oPropertiesSupport)
        End If
        ' This ensures the support panel is the only control on the Properties page.
        If TypeOf (TabPage_Properties.Controls.Item(0)) Is PropertiesSupport = False Then
            TabPage_Properties.Controls.Clear()
            TabPage_Properties.Controls.Add(oPropertiesSupport)
        End If
    End Sub

    ''' <summary>
    ''' Nodes, like supports, pass the selection straight to their panel with no further type check.
    ''' </summary>
    Private Sub ShowNodeProperties(ByVal UIObjects As List(Of clsUIObject))

        oPropertiesNode.SelectedUIObjects = UIObjects

        oPropertiesNode.UpdateForm()

        ' Add to the Properties tab
        If TabPage_Properties.Controls.Count = 0 Then
            TabPage_Properties.Controls.Add(oPropertiesNode)
        End If
        ' When the Properties page already shows the node panel, it stays and is only refreshed by
        ' UpdateForm above.
        If TypeOf (TabPage_Properties.Controls.Item(0)) Is PropertiesNode = False Then
            TabPage_Properties.Controls.Clear()
            TabPage_Properties.Controls.Add(oPropertiesNode)
        End If
    End Sub

    ''' <summary>
    ''' The caller reaches this when the first selected load is a continuous trapezoidal load, and
    ''' the whole list is passed on.
    ''' </summary>
    Private Sub ShowTrapezoidalLoadProperties(ByVal UIObjects As List(Of clsUIObject))

        oPropertiesTrapezoidalLoad.SelectedUIObjects = UIObjects

        oPropertiesTrapezoidalLoad.UpdateForm()

        ' Add to the Properties tab
        If TabPage_Properties.Controls.Count = 0 Then
            TabPage_Properties.Controls.Add(oPropertiesTrapezoidalLoad)
        End If
        ' This replaces any other panel on the Properties page with the trapezoidal load panel.
        If TypeOf (TabPage_Properties.Controls.Item(0)) Is PropertiesTrapezoidalLoad = False Then
            TabPage_Properties.Controls.Clear()
            TabPage_Properties.Controls.Add(oPropertiesTrapezoidalLoad)
        End If
    End Sub

    ''' <summary>
    ''' The caller reaches this when the first selected load is a force on a member, and the whole
    ''' list is passed on.
    ''' </summary>
    Private Sub ShowForceOnMemberProperties(ByVal UIObjects As List(Of clsUIObject))

        oPropertiesForceOnMember.SelectedUIObjects = UIObjects

        oPropertiesForceOnMember.UpdateForm()

        ' Add to the Properties tab
        If TabPage_Properties.Controls.Count = 0 Then
            TabPage_Properties.Controls.Add(oPropertiesForceOnMember)
        End If
        ' This replaces any other panel on the Properties page with the force-on-member panel.
        If TypeOf (TabPage_Properties.Controls.Item(0)) Is PropertiesForceOnMember = False Then
            TabPage_Properties.Controls.Clear()
            TabPage_Properties.Controls.Add(oPropertiesForceOnMember)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other helpers, this clears the page unconditionally before adding the
    ''' placeholder, so whatever was there is always replaced.
    ''' </summary>
    Private Sub ShowEmptyPropertiesTab()

        ' Add to the Properties tab
        TabPage_Properties.Controls.Clear()
        TabPage_Properties.Controls.Add(oEmpty)
    End Sub

    ''' <summary>
    ''' This adds the design-related tab pages for one object and attaches the shared design
    ''' controls to them. It accepts any object; types without a matching Case add no tabs.
    ''' </summary>
    Private Sub ShowElementDesignTabs(ByVal oUIObject As Object)

        Dim oTabControl As TabControl = TabControl_Element

        ' Pages other than Properties and Statics are removed and disposed, but only when more
        ' than two pages exist. When called from SelectObject the cleanup has already run, so this
        ' usually finds nothing to remove.
        If oTabControl.TabPages.Count > 2 Then
            For Each oTabpage As TabPage In oTabControl.TabPages.Cast(Of TabPage).ToList()
                Select Case oTabpage.Name
                    Case "TabPage_Properties"
                    Case "TabPage_Statics"
                    Case Else
                        oTabControl.TabPages.Remove(oTabpage)
                        oTabpage.Controls.Clear()
                        oTabpage.Dispose()
                End Select
            Next
        End If

        ' Select Case True runs the first Case whose TypeOf test holds, so each object gets
        ' exactly one tab layout.
        Select Case True

            '///////////////////////////////////////////////////////////////////
            ' Concrete
            '///////////////////////////////////////////////////////////////////
            Case TypeOf oUIObject Is clsUIConcreteMember

                Dim oUIConcreteMember As clsUIConcreteMember = CType(oUIObject, clsUIConcreteMember)

                ' Add the design tab
                Dim oTabDesign As New TabPage()
                ' Captions come from the language table by id. Each branch uses the same id for
                ' the same kind of page: 290 for design, 359 for design parameters, 231 for
                ' stability, 428 for lateral buckling and 1383 for displacement.
                oTabDesign.Text = oLanguage.GiveLine(290)
                oTabDesign.Name = "TabPage_Design"
                oTabDesign.UseVisualStyleBackColor = True
                oTabControl.TabPages.Add(oTabDesign)

                ' Add the design parameters tab
                Dim oTabDesignParameters As New TabPage()
                oTabDesignParameters.Text = oLanguage.GiveLine(359)
                oTabDesignParameters.Name = "TabPage_DesignParameters"
                oTabDesignParameters.UseVisualStyleBackColor = True
                oTabControl.TabPages.Add(oTabDesignParameters)

                ' Add the stability parameters tab
                Dim oTabStabilityParameters As New TabPage()
                oTabStabilityParameters.Text = oLanguage.GiveLine(231)
                oTabStabilityParameters.Name = "TabPage_StabilityParameters"
                oTabStabilityParameters.UseVisualStyleBackColor = True
                oTabControl.TabPages.Add(oTabStabilityParameters)

                ' Add the displacement tab
                Dim oTabDisplacementParameters As New TabPage()
                oTabDisplacementParameters.Text = oLanguage.GiveLine(1383)
                oTabDisplacementParameters.Name = "TabPage_DisplacementParameters"
                oTabDisplacementParameters.UseVisualStyleBackColor = True
                oTabControl.TabPages.Add(oTabDisplacementParameters)

                Dim oConcreteMember As New clsBeamConcrete
                ' The model element is found by the UI object's Name and a type-name string. The
                ' new instance created on the line above is replaced immediately.
                oConcreteMember = CType(oModel.GetElement(oUIConcreteMember.Name, "clsBeamConcrete"), clsBeamConcrete)

                ' Add to the design tab
                With oConcreteMemberDesignControl
                    ' Beam is cleared before the control is given its UI object and placed in the
                    ' tab. The model beam, design code and refresh follow only after docking.
                    .Beam = Nothing
                    .UIObject = CType(oUIObject, clsUIConcreteMember)

                    oTabDesign.Controls.Add(oConcreteMemberDesignControl)
                    oConcreteMemberDesignControl.Dock = DockStyle.Fill

                    .Beam = oConcreteMember
                    .DesignCode = DesignCode
                    .UpdateControl()
                End With


                ' Add to the stability parameters
                With oConcreteMemberStabilityParameters
                    ' Each parameter control is given the already refreshed design control as its
                    ' DesignControl before its own UpdateControl runs.
                    .UIObject = CType(oUIObject, clsUIConcreteMember)
                    oTabStabilityParameters.Controls.Add(oConcreteMemberStabilityParameters)
                    oConcreteMemberStabilityParameters.Dock = DockStyle.Fill

                    .DesignControl = oConcreteMemberDesignControl
                    .UpdateControl()
                End With


                ' Add to the design parameters tab
                With oConcreteMemberDesignParameters
                    .UIObject = CType(oUIObject, clsUIConcreteMember)
                    oTabDesignParameters.Controls.Add(oConcreteMemberDesignParameters)
                    oConcreteMemberDesignParameters.Dock = DockStyle.Fill

                    .DesignControl = oConcreteMemberDesignControl
                    .UpdateControl()
                End With

                ' Add to the displacement parameters tab
                With oDisplacementParameters
                    ' The same displacement control instance serves concrete, steel and timber
                    ' members. It takes the untyped object and the design control of whichever
                    ' branch runs.
                    .UIObject = oUIObject
                    oTabDisplacementParameters.Controls.Add(oDisplacementParameters)
                    oDisplacementParameters.Dock = DockStyle.Fill

                    .DesignControl = oConcreteMemberDesignControl
                    .UpdateControl()
                End With

            ' Column footings get only Design and Design Parameters pages. The design control is
            ' filled before the parameters page is created.
            Case TypeOf oUIObject Is clsUIColumnFooting

                Dim oUIColumnFooting As clsUIColumnFooting = CType(oUIObject, clsUIColumnFooting)

                ' Add the design tab
                Dim oTabDesign As New TabPage()
                oTabDesign.Text = oLanguage.GiveLine(290)
                oTabDesign.Name = "TabPage_Design"
                oTabDesign.UseVisualStyleBackColor = True
                oTabControl.TabPages.Add(oTabDesign)

                ' The footing is looked up in the model by name with the type string for column
                ' footings.
                Dim oColumnFooting As clsColumnFooting = CType(oModel.GetElement(oUIColumnFooting.Name, "clsColumnFooting"), clsColumnFooting)

                ' Add to the design tab
                With oColumnFootingDesignControl
                    oColumnFootingDesignControl.UIObject = CType(oUIObject, clsUIColumnFooting)
                    oTabDesign.Controls.Add(oColumnFootingDesignControl)
                    oColumnFootingDesignControl.Dock = DockStyle.Fill

                    .Footing = oColumnFooting

                    .UpdateControl()
                End With

                ' Add the design parameters tab
                Dim oTabDesignParameters As New TabPage()
                oTabDesignParameters.Text = oLanguage.GiveLine(359)
                oTabDesignParameters.Name = "TabPage_DesignParameters"
                oTabDesignParameters.UseVisualStyleBackColor = True
                oTabControl.TabPages.Add(oTabDesignParameters)

                ' Add to the design parameters tab
                With oColumnFootingDesignParameters
                    .UIObject = CType(oUIObject, clsUIColumnFooting)
                    oTabDesignParameters.Controls.Add(oColumnFootingDesignParameters)
                    oColumnFootingDesignParameters.Dock = DockStyle.Fill

                    .DesignControl = oColumnFootingDesignControl

                    .UpdateControl()
                End With

            ' Truss joints get a single Design page. Instead of UpdateControl, the control is
            ' refreshed by AnalyzeTrussJoint with False.
            Case TypeOf oUIObject Is clsUITrussJoint

                Dim oUITrussJoint As clsUITrussJoint = CType(oUIObject, clsUITrussJoint)

                ' Add the design tab
                Dim oTabDesign As New TabPage()
                oTabDesign.Text = oLanguage.GiveLine(290)
                oTabDesign.Name = "TabPage_Design"
                oTabDesign.UseVisualStyleBackColor = True
                oTabControl.TabPages.Add(oTabDesign)

                ' Add to the design tab
                With oTrussJointDesignControl
                    .UIObject = oUITrussJoint

                    oTabDesign.Controls.Add(oTrussJointDesignControl)
                    oTrussJointDesignControl.Dock = DockStyle.Fill

                    .AnalyzeTrussJoint(False)
                End With

            ' Steel members get five pages: design, design parameters, buckling, lateral buckling
            ' and displacement. The controls are filled after all five pages exist.
            Case TypeOf oUIObject Is clsUISteelMember

                Dim oUISteelMember As clsUISteelMember = CType(oUIObject, clsUISteelMember)

                ' Add the design tab
                Dim oTabDesign As New TabPage()
                oTabDesign.Text = oLanguage.GiveLine(290)
                oTabDesign.Name = "TabPage_Design"
                oTabDesign.UseVisualStyleBackColor = True
                oTabControl.TabPages.Add(oTabDesign)

                oTabDesign.UseVisualStyleBackColor = True

                ' Add the design parameters tab
                Dim oTabDesignParameters As New TabPage()
                oTabDesignParameters.Text = oLanguage.GiveLine(359)
                oTabDesignParameters.Name = "TabPage_DesignParameters"
                oTabDesignParameters.UseVisualStyleBackColor = True
                oTabControl.TabPages.Add(oTabDesignParameters)

                ' Add the stability parameters tab
                Dim oTabBucklingParameters As New TabPage()
                oTabBucklingParameters.Text = oLanguage.GiveLine(231)
                oTabBucklingParameters.Name = "TabPage_BucklingParameters"
                oTabBucklingParameters.UseVisualStyleBackColor = True
                oTabControl.TabPages.Add(oTabBucklingParameters)

                Dim oTabLateralBucklingParameters As New TabPage()
                oTabLateralBucklingParameters.Text = oLanguage.GiveLine(428)
                oTabLateralBucklingParameters.Name = "TabPage_LateralBucklingParameters"
                oTabLateralBucklingParameters.UseVisualStyleBackColor = True
                oTabControl.TabPages.Add(oTabLateralBucklingParameters)

                ' Add the displacement parameters tab
                Dim oTabDisplacementParameters As New TabPage()
                oTabDisplacementParameters.Text = oLanguage.GiveLine(1383)
                oTabDisplacementParameters.Name = "TabPage_DisplacementParameters"
                oTabDisplacementParameters.UseVisualStyleBackColor = True
                oTabControl.TabPages.Add(oTabDisplacementParameters)

                ' The steel beam is looked up by name with the steel type string before any
                ' control is attached.
                Dim oSteelMember As clsBeamSteel = CType(oModel.GetElement(oUISteelMember.Name, "clsBeamSteel"), clsBeamSteel)

                ' Add to the design tab
                With oSteelMemberDesignControl
                    .UIObject = CType(oUIObject, clsUISteelMember)
                    oTabDesign.Controls.Add(oSteelMemberDesignControl)
                    oSteelMemberDesignControl.Dock = DockStyle.Fill

                    .Beam = oSteelMember
                    .UpdateControl()
                End With


                ' Add to the design parameters tab
                With oSteelMemberDesignParameters
                    .UIObject = CType(oUIObject, clsUISteelMember)
                    oTabDesignParameters.Controls.Add(oSteelMemberDesignParameters)
                    oSteelMemberDesignParameters.Dock = DockStyle.Fill

                    .DesignControl = oSteelMemberDesignControl
                    .UpdateControl()
                End With

                ' Add to the displacement parameters tab
                With oDisplacementParameters
                    .UIObject = oUIObject
                    oTabDisplacementParameters.Controls.Add(oDisplacementParameters)
                    oDisplacementParameters.Dock = DockStyle.Fill

                    .DesignControl = oSteelMemberDesignControl
                    .UpdateControl()
                End With

                ' Add to the stability tab
                With oSteelMemberStabilityParameters
                    ' The stability and lateral buckling controls are filled last, after the
                    ' displacement control, but all of them depend only on the design control
                    ' refreshed first.
                    .UIObject = CType(oUIObject, clsUISteelMember)
                    oTabBucklingParameters.Controls.Add(oSteelMemberStabilityParameters)
                    oSteelMemberStabilityParameters.Dock = DockStyle.Fill

                    .DesignControl = oSteelMemberDesignControl
                    .UpdateControl()
                End With

                ' Add to the lateral bucking tab
                With oSteelMemberLateralBucklingParameters
                    .UIObject = CType(oUIObject, clsUISteelMember)
                    oTabLateralBucklingParameters.Controls.Add(oSteelMemberLateralBucklingParameters)
                    oSteelMemberLateralBucklingParameters.Dock = DockStyle.Fill

                    .DesignControl = oSteelMemberDesignControl
                    .UpdateControl()
                End With


            ' Timber members get the steel layout plus a vibration page. The vibration page reuses
            ' the Name string of the design parameters page.
            Case TypeOf oUIObject Is clsUITimberMember

                Dim oUITimberMember As clsUITimberMember = CType(oUIObject, clsUITimberMember)

                ' Add the design tab
                Dim oTabDesign As New TabPage()
                oTabDesign.Text = oLanguage.GiveLine(290)
                oTabDesign.Name = "TabPage_Design"
                oTabDesign.UseVisualStyleBackColor = True
                oTabControl.TabPages.Add(oTabDesign)

                oTabDesign.UseVisualStyleBackColor = True

                ' Add the design parameters tab
                Dim oTabDesignParameters As New TabPage()
                oTabDesignParameters.Text = oLanguage.GiveLine(359)
                oTabDesignParameters.Name = "TabPage_DesignParameters"
                oTabDesignParameters.UseVisualStyleBackColor = True
                oTabControl.TabPages.Add(oTabDesignParameters)

                ' Add the stability parameters tab
                Dim oTabBucklingParameters As New TabPage()
                oTabBucklingParameters.Text = oLanguage.GiveLine(231)
                oTabBucklingParameters.Name = "TabPage_BucklingParameters"
                oTabBucklingParameters.UseVisualStyleBackColor = True
                oTabControl.TabPages.Add(oTabBucklingParameters)

                Dim oTabLateralBucklingParameters As New TabPage()
                oTabLateralBucklingParameters.Text = oLanguage.GiveLine(428)
                oTabLateralBucklingParameters.Name = "TabPage_LateralBucklingParameters"
                oTabLateralBucklingParameters.UseVisualStyleBackColor = True
                oTabControl.TabPages.Add(oTabLateralBucklingParameters)

                Dim oTabDisplacementParameters As New TabPage()
                oTabDisplacementParameters.Text = oLanguage.GiveLine(1383)
                oTabDisplacementParameters.Name = "TabPage_DisplacementParameters"
                oTabDisplacementParameters.UseVisualStyleBackColor = True
                oTabControl.TabPages.Add(oTabDisplacementParameters)

                ' Add the vibration tab
                Dim oTabVibration As New TabPage()
                oTabVibration.Text = oLanguage.GiveLine(1351)
                oTabVibration.Name = "TabPage_DesignParameters"
                oTabVibration.UseVisualStyleBackColor = True
                oTabControl.TabPages.Add(oTabVibration)

                ' The timber element is kept as Object with no cast and assigned directly to the
                ' design control's Beam.
                Dim oTimberMember As Object = oModel.GetElement(oUITimberMember.Name, "clsBeamTimber")

                ' Add to the design tab
                With oTimberMemberDesignControl
                    .UIObject = CType(oUIObject, clsUITimberMember)

                    oTabDesign.Controls.Add(oTimberMemberDesignControl)
                    oTimberMemberDesignControl.Dock = DockStyle.Fill

                    .Beam = oTimberMember
                    .UpdateControl()
                End With


                ' Add to the design parameters tab
                With oTimberMemberDesignParameters
                    .UIObject = CType(oUIObject, clsUITimberMember)
                    oTabDesignParameters.Controls.Add(oTimberMemberDesignParameters)
                    oTimberMemberDesignParameters.Dock = DockStyle.Fill

                    .DesignControl = oTimberMemberDesignControl
                    .UpdateControl()
                End With


                ' Add to the stability tab
                With oTimberMemberStabilityParameters
                    .UIObject = CType(oUIObject, clsUITimberMember)
                    oTabBucklingParameters.Controls.Add(oTimberMemberStabilityParameters)
                    oTimberMemberStabilityParameters.Dock = DockStyle.Fill

                    .DesignControl = oTimberMemberDesignControl
                    .UpdateControl()
                End With

                ' Add to the lateral bucking tab
                With oTimberMemberLateralBucklingParameters
                    .UIObject = CType(oUIObject, clsUITimberMember)
                    oTabLateralBucklingParameters.Controls.Add(oTimberMemberLateralBucklingParameters)
                    oTimberMemberLateralBucklingParameters.Dock = DockStyle.Fill

                    .DesignControl = oTimberMemberDesignControl
                    .UpdateControl()
                End With


                '========================================================================
                ' Control with vibration
                '========================================================================
                With oTimberMembervibration
                    ' The vibration control follows the same wiring as the other parameter
                    ' controls: UI object, docking, shared design control, then UpdateControl.
                    .UIObject = CType(oUIObject, clsUITimberMember)
                    oTabVibration.Controls.Add(oTimberMembervibration)
                    oTimberMembervibration.Dock = DockStyle.Fill

                    .DesignControl = oTimberMemberDesignControl
                    .UpdateControl()
                End With
                '========================================================================


                ' Add to the displacement parameters tab
                With oDisplacementParameters
                    .UIObject = oUIObject
                    oTabDisplacementParameters.Controls.Add(oDisplacementParameters)
                    oDisplacementParameters.Dock = DockStyle.Fill

                    .DesignControl = oTimberMemberDesignControl
                    .UpdateControl()
                End With

        End Select

        ' Only the local reference is cleared; TabControl_Element and its pages are unaffected.
        oTabControl = Nothing
    End Sub

    ''' <summary>
    ''' This shows the analysis results for one object on the element tab control's second page. The
    ''' page is emptied first, and a result control is added only for known types when results are
    ''' valid.
    ''' </summary>
    Private Sub ShowElementResults(ByVal oUIObject As Object)

        ' With only one page there is no results page, so nothing is done.
        If TabControl_Element.TabPages.Count > 1 Then

            Dim oTabCurrentResults As TabPage = TabControl_Element.TabPages(1)

            oTabCurrentResults.Controls.Clear()

            Select Case True

                ' When results are not valid, this empty Case matches first, so the results page
                ' stays cleared whatever the object type.
                Case Not ResultsAreValid

                Case TypeOf (oUIObject) Is clsUINode

                    Dim oUINode As clsUINode = CType(oUIObject, clsUINode)

                    ' The model node is found by the UI node's Name and handed to the reused node
                    ' results control before it is attached.
                    Dim oNode As clsNode = CType(oModel.GetElement(oUINode.Name, "clsNode"), clsNode)

                    ' Add to the design tab
                    oResultsNode.Node = oNode
                    oTabCurrentResults.Controls.Add(oResultsNode)
                    oResultsNode.Dock = DockStyle.Fill

                    oResultsNode.UpdateControl()

                Case TypeOf (oUIObject) Is clsUISupport

                    Dim oUISupport As clsUISupport = CType(oUIObject, clsUISupport)

                    Dim oSupport As clsSupport = CType(oModel.GetElement(oUISupport.Name, "clsSupport"), clsSupport)

                    ' Add to the design tab
                    oResultsSupport.Dock = DockStyle.Fill
                    ' Dock is set both before and after the control is added; the support is
                    ' assigned before UpdateControl reads it.
                    oResultsSupport.Support = oSupport
                    oTabCurrentResults.Controls.Add(oResultsSupport)
                    oResultsSupport.Dock = DockStyle.Fill

                    oResultsSupport.UpdateControl()

                    oUISupport = Nothing

                Case TypeOf (oUIObject) Is clsUIConcreteMember

                    Dim oResultsMemberTemp As clsUIMember = CType(oUIObject, clsUIMember)

                    ' The UI object is cast to clsUIMember and then to clsUIObject only to read
                    ' Name. The concrete type string selects the concrete beam, and the result is
                    ' held as the common clsBeam type.
                    Dim oMember As clsBeam = CType(oModel.GetElement(CType(oResultsMemberTemp, clsUIObject).Name, "clsBeamConcrete"), clsBeam)

                    ' Add to the design tab
                    oResultsMember.ModelObject = oMember
                    oTabCurrentResults.Controls.Add(oResultsMember)
                    oResultsMember.Dock = DockStyle.Fill

                    oResultsMember.UpdateControl()

                    oResultsMemberTemp = Nothing

                Case TypeOf (oUIObject) Is clsUIColumnFooting

                    Dim oUITempFooting As clsUIColumnFooting = CType(oUIObject, clsUIColumnFooting)

                    ' The footing is looked up by name with the column footing type string and
                    ' shown in its own results control.
                    Dim oTempFooting As clsColumnFooting = CType(oModel.GetElement(CType(oUITempFooting, clsUIObject).Name, "clsColumnFooting"), clsColumnFooting)

                    ' Add to the design tab
                    oResultsFooting.ModelObject = oTempFooting
                    oTabCurrentResults.Controls.Add(oResultsFooting)
                    oResultsFooting.Dock = DockStyle.Fill


                    oResultsFooting.UpdateControl()

                    oUITempFooting = Nothing

                Case TypeOf (oUIObject) Is clsUISteelMember

                    Dim oResultsMemberTemp As clsUIMember = CType(oUIObject, clsUIMember)

                    ' Steel members share the single oResultsMember control with concrete and
                    ' timber members; only the type string in the lookup differs.
                    Dim oMember As clsBeam = CType(oModel.GetElement(CType(oResultsMemberTemp, clsUIObject).Name, "clsBeamSteel"), clsBeam)

                    ' Add to the design tab
                    oResultsMember.ModelObject = oMember
                    oTabCurrentResults.Controls.Add(oResultsMember)
                    oResultsMember.Dock = DockStyle.Fill

                    oResultsMember.UpdateControl()

                    oResultsMemberTemp = Nothing

                Case TypeOf (oUIObject) Is clsUITimberMember
                    Dim oResultsMemberTemp As clsUIMember = CType(oUIObject, clsUIMember)

                    ' Timber members use the same member results control, with the timber type
                    ' string in the lookup.
                    Dim oMember As clsBeam = CType(oModel.GetElement(CType(oResultsMemberTemp, clsUIObject).Name, "clsBeamTimber"), clsBeam)

                    ' Add to the design tab
                    oResultsMember.ModelObject = oMember
                    oTabCurrentResults.Controls.Add(oResultsMember)
                    oResultsMember.Dock = DockStyle.Fill

                    oResultsMember.UpdateControl()

                    oResultsMemberTemp = Nothing
            End Select

            ' Clearing the local reference leaves the results page and its control in place.
            oTabCurrentResults = Nothing

        End If
    End Sub


End Class
