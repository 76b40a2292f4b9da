' Hosts a structural statics editor as a user control. It holds the model, the 3D view, undo and
' redo stacks of DataModel snapshots, and one instance of each property, result, design-parameter
' and add dialog, all created as fields and given a back reference to this control in the
' constructor. UpdateLanguage passes the report language to six per-report language databases and
' rebuilds their arrays. It then refreshes every hosted form, the toolbar and the tree captions,
' and finally re-shows the design tabs for the first selected object. Removing a child control or
' disposing this control deletes report files.
Imports JalmeTra
Imports ZenneVan
Imports Concrete
Imports ColumnFooting
Imports Steel
Imports Timber
Imports PririTix


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class StaticsUI
    Inherits System.Windows.Forms.UserControl

    'Callback function pointers to allow hosting and interface with the main form
    Public ShowMainMenu As MainMenuDelegate
    Public CloseModule As CloseModuleDelegate

    'Name of main Nodes in the treeview
    Private Const memberNode As String = "Node_Members"
    ''' <summary>
    ''' Together with memberNode above, these keys are compared with TreeNode.Name of the top-level
    ''' explorer nodes in UpdateMainControlLanguages to choose each translated caption; if a node is
    ''' renamed without its key, its text is no longer translated.
    ''' </summary>
    Private Const nodeNode As String = "Node_Nodes"
    Private Const loadNode As String = "Node_Loads"
    Private Const supportNode As String = "Node_Supports"
    'UI languages and design codes
    Public oLanguage As LanguageDataBase
    ''' <summary>
    ''' The Summary and Statics databases are built with a Report selector, the other four with no
    ''' argument; UpdateLanguage copies oLanguage.ReportLanguage into all six before initializing
    ''' them.
    ''' </summary>
    Public oLDBSteel As New LanguageDataBase
    Public oLDBConcrete As New LanguageDataBase
    Public oLDBTimber As New LanguageDataBase
    Public oLDBFooting As New LanguageDataBase()
    Public oLDBSummary As New LanguageDataBase(LanguageDataBase.Report.Summary)
    Public oLDBStatics As New LanguageDataBase(LanguageDataBase.Report.Statics)
    Public DesignCode As DesignCode
    Public CombinationNumber As Integer = 0


    Public ReportLanguage As LanguageDataBase.LanguageSelectionReport
    Public UILanguage As LanguageDataBase.LanguageSelectionUI


    'Array of individual forms
    Private oPropertiesMember As New PropertiesMember()
    ''' <summary>
    ''' Each panel and dialog is created once with this control and reused for every selection; the
    ''' constructor points each one back here through UIControl (ofrmView through oStaticsUI).
    ''' </summary>
    Private oPropertiesSupport As New PropertiesSupport()
    Private oPropertiesNode As New PropertiesNode()
    Private oPropertiesTrapezoidalLoad As New PropertiesTrapezoidalLoad()
    Private oPropertiesForceOnMember As New PropertiesForceOnMember()
    Private oPropertiesColumnFooting As New PropertiesColumnFooting()
    Private oPropertiesTrussJoint As New PropertiesTrussJoint
    Private oEmpty As New EmptyProperties()
    Private oDisplacementParameters As New DisplacementParameters()
    Private oSteelMemberStabilityParameters As New SteelMemberStabilityParameters()
    Private oSteelMemberDesignParameters As New SteelMemberDesignParameters()
    Public oSteelMemberDesignControl As New SteelMemberDesignControl()
    Private oSteelMemberLateralBucklingParameters As New SteelMemberLateralBucklingParameters()
    Private oTimberMemberStabilityParameters As New TimberMemberStabilityParameters()
    Private oTimberMemberDesignParameters As New TimberMemberDesignParameters()
    Private oTimberMemberDesignControl As New TimberMemberDesignControl()
    Private oTimberMemberLateralBucklingParameters As New TimberMemberLateralBucklingParameters()
    Private oTimberMembervibration As New TimberMemberVibration()
    Private oConcreteMemberStabilityParameters As New ConcreteMemeberStabilityParameters()
    Private oConcreteMemberDesignParameters As New ConcreteMemberDesignParametersControl()
    Private oConcreteMemberDesignControl As New ConcreteMemberDesignControl()
    Private oColumnFootingDesignParameters As New ColumnFootingDesignParameters()
    Public oColumnFootingDesignControl As New ColumnFootingDesignControl()
    Public oTrussJointDesignControl As New TrussJointDesignControl()
    Private oResultsMember As New ResultsMember()
    Private oResultsNode As New ResultsNode()
    Private oResultsSupport As New ResultsSupport()
    Private oResultsFooting As New ResultsFooting()
    Private ofrmAddMember As New frmAddMember()
    Private ofrmAddSupport As New frmAddSupport()
    Private ofrmAddColumnFooting As New frmAddColumnFooting()
    Private ofrmAddContinuousTrapezoidalLoad As New frmAddContinuousTrapezoidalLoad()
    Private ofrmAddForceOnMember As New frmAddForceOnMember()
    Private ofrmCopyMove As New frmCopyMove()
    Private ofrmView As New frmView()
    Private ofrmAddTrussJoint As New frmAddTrussJoint()

    'Reference to the owner Form
    Public oMainForm As System.Windows.Forms.Form

    ''' <summary>
    ''' Only element 0 of this list is used when UpdateLanguage re-shows the design tabs; the rest
    ''' of a multiple selection is ignored there.
    ''' </summary>
    Public SelectedUIObjects As New List(Of clsUIObject)
    Private VersionOfOpenedFile As Double = -1.0

    'Undo/Redo Models
    Private UndoModels As New Stack(Of DataModel)
    ''' <summary>
    ''' These are stacks, so the most recently pushed model is the first one popped for undo or
    ''' redo.
    ''' </summary>
    Private RedoModels As New Stack(Of DataModel)

    'JalmeTra Model
    Public oModel As New clsModel(New clsVector3D(0.0, 0.0, -1.0, False), New clsVector3D(1.0, 0.0, 0.0, False), New clsVector3D(1.0, 2.0, -1.0, True))
    ''' <summary>
    ''' CancelPressed turns off this view's selection mode and clears its selected object.
    ''' </summary>
    Public oGDIView As New View3D()

    'String that indicates what item should be modified when it is snapped 
    Public szSnapModifyItem As String

    'Project properties
    Dim oProjectProperties As clsProjectProperties = New clsProjectProperties()
    Public StatusIsReady As Boolean = True

    ''' <summary>
    ''' Runs in three stages: copy the report language into each language database, initialize each
    ''' database's array, then, only when oLanguage is set, refresh every hosted panel, dialog and
    ''' design control, the main toolbar and tree, and the load-combination list, and finally
    ''' rebuild the property tabs for the current selection.
    ''' </summary>
    Public Sub UpdateLanguage()

        'First make sure that all loaded elements have the same language
        With oLDBConcrete
            ' oLanguage.ReportLanguage is read here, before the Nothing test further down, so
            ' oLanguage must be assigned before this method is called.
            .ReportLanguage = oLanguage.ReportLanguage
        End With
        With oLDBSteel
            .ReportLanguage = oLanguage.ReportLanguage
        End With
        With oLDBTimber
            .ReportLanguage = oLanguage.ReportLanguage
        End With
        With oLDBFooting
            .ReportLanguage = oLanguage.ReportLanguage
        End With
        With oLDBStatics
            .ReportLanguage = oLanguage.ReportLanguage
        End With
        With oLDBSummary
            .ReportLanguage = oLanguage.ReportLanguage
        End With


        'Initialize Language arrays

        oLDBConcrete.InitializeArray()
        ' These calls come after all six ReportLanguage assignments, so every array is initialized
        ' with its language already set.
        oLDBFooting.InitializeArray()
        oLDBSteel.InitializeArray()
        oLDBTimber.InitializeArray()
        oLDBStatics.InitializeArray()
        oLDBSummary.InitializeArray()


        ' The language databases above are updated regardless; only the form refresh below depends
        ' on this test.
        If Not (Me.oLanguage Is Nothing) Then

            'A. Update member Language
            oPropertiesMember.UpdateLanguage()
            'Update Node Language
            oPropertiesNode.UpdateLanguage()
            'Update Column Footing Language
            oPropertiesColumnFooting.UpdateLanguage()
            'Update force on member language
            oPropertiesForceOnMember.UpdateLanguage()
            'Update support language 
            oPropertiesSupport.UpdateLanguage()
            'Update trapezoidal load language
            oPropertiesTrapezoidalLoad.UpdateLanguage()
            'Update TrussJoint language
            oPropertiesTrussJoint.UpdateLanguage()
            'Update Empty props language
            oEmpty.UpdateLanguage()
            'Update members results language 
            oResultsMember.UpdateLanguage()
            'Update Node results language 
            oResultsNode.UpdateLanguage()
            'Resuls Support modification
            oResultsSupport.UpdateLanguage()
            'Results Footing modification
            oResultsFooting.UpdateLanguage()
            'B. Update form group that is associated with Statics

            'Update the MainUserControl items with the current language
            Me.UpdateMainControlLanguages()
            'Update the view3D language
            Me.oGDIView.UpdateLanguage()
            'Update addMember containing the steel, concrete and timber elements
            Me.ofrmAddMember.UpdateLanguage()
            'Update addView elements
            Me.ofrmView.UpdateLanguage()
            'Update the options that add supports and footings
            Me.ofrmAddColumnFooting.UpdateLanguage()
            Me.ofrmAddSupport.UpdateLanguage()
            'Update add force on member
            Me.ofrmAddForceOnMember.UpdateLanguage()
            'Update add continuous trapezoidal load
            Me.ofrmAddContinuousTrapezoidalLoad.UpdateLanguage()
            'Update the copy/move items
            Me.ofrmCopyMove.UpdateLanguage()
            'Update add truss joint
            Me.ofrmAddTrussJoint.UpdateLanguage()

            'Update the Steel stability design continuously 
            'Updating their language every time should not be that degrading in speed 
            'Update controls 
            Me.oSteelMemberDesignControl.UpdateLanguage()
            ' The steel design control is refreshed first, then its three parameter panels; the
            ' timber and concrete blocks below follow the same pattern with their own panel sets.
            Me.oSteelMemberDesignParameters.UpdateLanguage()
            Me.oSteelMemberLateralBucklingParameters.UpdateLanguage()
            Me.oSteelMemberStabilityParameters.UpdateLanguage()


            'Update controls 
            Me.oTimberMemberDesignControl.UpdateLanguage()
            Me.oTimberMemberDesignParameters.UpdateLanguage()
            Me.oTimberMembervibration.UpdateLanguage()
            Me.oTimberMemberStabilityParameters.UpdateLanguage()
            Me.oTimberMemberLateralBucklingParameters.UpdateLanguage()

            'Update concrete Members' design Language
            Me.oConcreteMemberDesignControl.UpdateLanguage()
            Me.oConcreteMemberDesignParameters.UpdateLanguage()
            Me.oConcreteMemberStabilityParameters.UpdateLanguage()

            'Update Truss joint design parameters:
            Me.oTrussJointDesignControl.UpdateLanguage()

            'Update ColumnFoundation windows:
            Me.oColumnFootingDesignControl.UpdateLanguage()
            Me.oColumnFootingDesignParameters.UpdateLanguage()

            'Properties needed to display stability
            Me.oDisplacementParameters.UpdateLanguage()

            'Update the loadCombinations treeView:
            Me.DesignCode.RefreshLoadCombinations()

            'Reset the properties form, to show this update
            If Me.SelectedUIObjects.Count > 0 Then
                ' An empty selection skips this step. With several objects selected, only the
                ' first one's tabs are rebuilt.
                Me.ShowElementDesignTabs(Me.SelectedUIObjects(0))
            End If
        End If

    End Sub
    ''' <summary>
    ''' Update the 'main Controls; (treeviews, combo boxes, expand/collapse states, repaint labels and lables) based on the current language
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateMainControlLanguages()
        'Update major panes:
        Me.TabControl_Element.TabPages(0).Text = Me.oLanguage.GiveLine(16)

        ' This assumes the element tab control has at least two pages. Each GiveLine argument is a
        ' numeric index into the active language table.
        Me.TabControl_Element.TabPages(1).Text = Me.oLanguage.GiveLine(188)

        'Update the toolStrip
        Me.ToolStripButtonMainMenu.Text = Me.oLanguage.GiveLine(480)
        Me.ToolStripButtonClose.Text = Me.oLanguage.GiveLine(481)

        'Update the toolStrip items
        'first menu items
        Me.ToolStripDropDownButton_AddMember.Text = Me.oLanguage.GiveLine(472)
        Me.SteelMemberToolStripMenuItemAddSteelMember.Text = Me.oLanguage.GiveLine(473)
        Me.ReadDXFToolStripMenuItem.Text = Me.oLanguage.GiveLine(477)
        Me.AddTrussJointToolStripMenuItem.Text = Me.oLanguage.GiveLine(858)
        Me.ToolStripDropDownButtonSupports.Text = Me.oLanguage.GiveLine(593)
        Me.ToolStripMenuItemSupport.Text = Me.oLanguage.GiveLine(594)
        Me.ToolStripMenuItemFooting.Text = Me.oLanguage.GiveLine(614)
        ' The results button caption depends on ResultsAreValid as well as on language, so it has
        ' its own helper, which is also callable when only the results state changes.
        Me.updateResultsButton()

        Me.ToolStripDropDownButton_AddLoads.Text = Me.oLanguage.GiveLine(643)
        Me.ToolStripMenuItem_AddForceOnMember.Text = Me.oLanguage.GiveLine(645)
        Me.ToolStripMenuItem_ContinuousTrapezoidalLoad.Text = Me.oLanguage.GiveLine(646)
        Me.LoadCasesToolStripMenuItem.Text = Me.oLanguage.GiveLine(649)
        Me.LoadCombinationsToolStripMenuItem.Text = Me.oLanguage.GiveLine(650)

        Me.ToolStripDropDownButton_Edit.Text = Me.oLanguage.GiveLine(821)

        Me.CopyMoveToolStripMenuItem.Text = Me.oLanguage.GiveLine(837)

        Me.UndoToolStripMenuItem.Text = Me.oLanguage.GiveLine(825)
        Me.RedoToolStripMenuItem.Text = Me.oLanguage.GiveLine(826)

        Me.ToolStripButton_RunAnalysis.Text = Me.oLanguage.GiveLine(895)
        Me.ToolStripButton_Report.Text = Me.oLanguage.GiveLine(896)

        'Update project Explorer
        For Each TN As TreeNode In Me.TreeView_ProjectExplorer.Nodes
            ' Only top-level nodes are visited. The ElseIf chain gives each node at most one
            ' caption, and nodes whose Name matches none of the four keys keep their current text.
            If TN.Name = nodeNode Then
                TN.Text = Me.oLanguage.GiveLine(443)
            ElseIf TN.Name = memberNode Then
                TN.Text = Me.oLanguage.GiveLine(444)
            ElseIf TN.Name = loadNode Then
                TN.Text = Me.oLanguage.GiveLine(445)
            ElseIf TN.Name = supportNode Then
                TN.Text = Me.oLanguage.GiveLine(446)
            End If
        Next

    End Sub
    Public Sub updateResultsButton()
        If ResultsAreValid Then
            ToolStripButtonView.Text = oLanguage.GiveLine(483)
        Else
            ToolStripButtonView.Text = oLanguage.GiveLine(482)
        End If
    End Sub

    ''' <summary>
    ''' Field initializers have already created every hosted form before this body runs after
    ''' InitializeComponent, so each back reference can be set here without a Nothing check.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        'Initialize all the forms with a reference to the Form_Statics:
        Me.oPropertiesMember.UIControl = Me
        Me.oPropertiesSupport.UIControl = Me
        Me.oPropertiesNode.UIControl = Me
        Me.oPropertiesTrapezoidalLoad.UIControl = Me
        Me.oPropertiesForceOnMember.UIControl = Me
        Me.oPropertiesColumnFooting.UIControl = Me
        Me.oPropertiesTrussJoint.UIControl = Me

        Me.oResultsMember.UIControl = Me
        Me.oResultsNode.UIControl = Me
        Me.oResultsFooting.UIControl = Me
        Me.oResultsSupport.UIControl = Me

        Me.ofrmAddMember.UIControl = Me
        Me.ofrmAddSupport.UIControl = Me
        Me.ofrmAddColumnFooting.UIControl = Me
        Me.ofrmAddContinuousTrapezoidalLoad.UIControl = Me
        Me.ofrmAddForceOnMember.UIControl = Me
        Me.ofrmCopyMove.UIControl = Me
        ' The view dialog takes its back reference through oStaticsUI instead of UIControl.
        Me.ofrmView.oStaticsUI = Me
        Me.ofrmAddTrussJoint.UIControl = Me

        'Steel initializations
        Me.oSteelMemberStabilityParameters.UIControl = Me
        Me.oSteelMemberDesignParameters.UIControl = Me
        Me.oSteelMemberDesignControl.UIControl = Me
        Me.oSteelMemberLateralBucklingParameters.UIControl = Me

        'Timber 
        Me.oTimberMemberDesignControl.UIControl = Me
        Me.oTimberMemberDesignParameters.UIControl = Me
        Me.oTimberMemberLateralBucklingParameters.UIControl = Me
        Me.oTimberMemberStabilityParameters.UIControl = Me
        Me.oTimberMembervibration.UIControl = Me


        'Concrete
        Me.oConcreteMemberStabilityParameters.UIControl = Me
        Me.oConcreteMemberDesignParameters.UIControl = Me
        Me.oConcreteMemberDesignControl.UIControl = Me


        'Column Footing: 
        Me.oColumnFootingDesignParameters.UIControl = Me
        Me.oColumnFootingDesignControl.UIControl = Me

        'TrussJoint:
        Me.oTrussJointDesignControl.UIControl = Me
        'Properties 
        'Displacement 
        Me.oDisplacementParameters.UIControl = Me

    End Sub
    ''' <summary>
    ''' Returns True only when the dialog closes with OK. The chosen path is left in
    ''' OpenFileDialog1.FileName for the caller.
    ''' </summary>
    Private OpenFileDialog1 As New OpenFileDialog With {.Filter = "Brimevio document files|*.brimevio"}
    ''' <summary>
    ''' Returns True only for an OK result. The chosen path stays in OpenFileDialog1.FileName, and
    ''' the filter shows only .brimevio files.
    ''' </summary>
    Private Function QueryFilename() As Boolean
        'Result: true if a file has been chosen

        Dim sResult As Boolean = False

        With Me.OpenFileDialog1
            ' Clearing the name before ShowDialog means the dialog never opens pre-filled with the
            ' previously chosen file.
            .FileName = ""
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                sResult = True
            Else
                sResult = False
            End If
        End With

        Return sResult

    End Function

    Public WaitCopy As Boolean = False
    Public License As Boolean = False
    Public GUID As String = ""

    Public Filename As String = ""
    Public FileVersion As Double = 2017.1
    Private SelectedNodes As New clsSelectedNodes
    Private PropertiesFormActiveTabIndex As Integer = 0
    Private _SelectedNode As New TreeNode
    ''' <summary>
    ''' This reads through SelectedNodes.GetFirstNode, not the _SelectedNode field, so assigning
    ''' _SelectedNode does not change what this property returns.
    ''' </summary>
    Private ReadOnly Property SelectedNode As TreeNode
        Get
            Return SelectedNodes.GetFirstNode()
        End Get
    End Property

    ''' <summary>
    ''' updateResultsButton reads this flag to choose the view button caption.
    ''' </summary>
    Public ResultsAreValid As Boolean = False


    ''' <summary>
    ''' WithEvents lets methods in this class handle DataModel's events through Handles clauses.
    ''' </summary>
    Public WithEvents DataModel As New DataModel

    Private _sReportFolder As String = ""
    ''' <summary>
    ''' Gets the path for the report folder
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ReportFolder() As String
        Get
            Return Me._sReportFolder
        End Get
        Set(ByVal value As String)
            Me._sReportFolder = value
        End Set
    End Property

    Private Property NextObjectNames As New Dictionary(Of String, Long)

    ''' <summary>
    ''' Resets the UI to an idle state: it clears the tree selection, replaces the properties tab
    ''' content with the empty panel, turns off 3D selection mode, cancels the pending command, ends
    ''' snapping, and finally clears the view's selected object.
    ''' </summary>
    Public Sub CancelPressed()
        Me.TreeView_ProjectExplorer.SelectedNode = Nothing
        Me.TabPage_Properties.Controls.Clear()
        ' The empty panel receives the current language before it is added, so it shows text in
        ' the active language.
        Me.oEmpty.oLanguage = Me.oLanguage
        Me.TabPage_Properties.Controls.Add(Me.oEmpty)
        Me.oGDIView.IsSelectionModeActive = False
        CancelCommand()
        EndSnap()
        Me.oGDIView.SelectedObject = Nothing
    End Sub

    ''' <summary>
    ''' ControlRemoved fires whenever a child control is taken out of this control's Controls
    ''' collection. Together with the Disposed handler below, RemoveReportFiles can therefore run
    ''' more than once during the control's life.
    ''' </summary>
    Private Sub Control_ControlRemoved(sender As Object, e As ControlEventArgs) Handles Me.ControlRemoved
        RemoveReportFiles()
    End Sub

    ''' <summary>
    ''' Disposal also removes report files, even if no child control was ever removed.
    ''' </summary>
    Private Sub Control_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        RemoveReportFiles()
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These are designer-created controls. WithEvents lets click and selection handlers attach to
    ''' them through Handles clauses.
    ''' </summary>
    Friend WithEvents MainToolbar As System.Windows.Forms.ToolStrip
    Friend WithEvents ImageList_NodeImages As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripDropDownButton_AddLoads As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem_AddForceOnMember As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton_RunAnalysis As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripDropDownButton_AddMember As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents SteelMemberToolStripMenuItemAddSteelMember As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripDropDownButton_Edit As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents CopyMoveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadCasesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadCombinationsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_ContinuousTrapezoidalLoad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TreeView_ProjectExplorer As System.Windows.Forms.TreeView
    Friend WithEvents TabControl_Element As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_Properties As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_Statics As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainerMain As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBrowser As System.Windows.Forms.Panel
    Friend WithEvents ToolStripDropDownButton_View As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ZoomInToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomOutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomHomeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomExtendsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreateViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CaptureViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton_Report As System.Windows.Forms.ToolStripButton
    Friend WithEvents ReadDXFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RedoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel3DView As System.Windows.Forms.Panel
    Friend WithEvents Panel_Properties As System.Windows.Forms.Panel
    Friend WithEvents ToolStripDropDownButtonSupports As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItemSupport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFooting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButtonMainMenu As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' The text of this button is set only by updateResultsButton, and it changes with the results
    ''' state.
    ''' </summary>
    Friend WithEvents ToolStripButtonView As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImageListResults As System.Windows.Forms.ImageList
    Friend WithEvents AddTrussJointToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainerLeftSide As System.Windows.Forms.SplitContainer
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
End Class
