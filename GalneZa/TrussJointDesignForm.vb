Imports JalmeTra
Imports ZenneVan
Imports BrimevioFileIO
Imports Steel
Imports concrete
Imports PririTix

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class TrussJointDesignForm
    Inherits System.Windows.Forms.UserControl

#Region "Declarations of Members"
    'Layout
    Private components As System.ComponentModel.IContainer
    Friend WithEvents LabelMaterial4 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBoxVertical4Section As System.Windows.Forms.TextBox
    Friend WithEvents ButtonVertical4SelectMaterial As System.Windows.Forms.Button
    Friend WithEvents TextBoxVertical4Theta As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxVertical4Material As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonVertical4SelectSection As System.Windows.Forms.Button
    Friend WithEvents LabelSection4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Unlike the two diagonals and two verticals, the chord has no check box of its own.
    ''' </summary>
    Friend WithEvents GroupBoxChord As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox17 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox18 As System.Windows.Forms.PictureBox
    Friend WithEvents RadioButtonChordH As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonChordV As System.Windows.Forms.RadioButton
    Friend WithEvents LabelMaterial0 As System.Windows.Forms.Label
    Friend WithEvents TextBoxChordSection As System.Windows.Forms.TextBox
    Friend WithEvents ButtonChordSelectMaterial As System.Windows.Forms.Button
    Friend WithEvents TextBoxChordMaterial As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox19 As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonChordSelectSection As System.Windows.Forms.Button
    Friend WithEvents LabelSection0 As System.Windows.Forms.Label
    Friend WithEvents PictureBox20 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupboxParameters As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxGap As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Overlap and gap exclude each other only while these two radio buttons share a parent
    ''' container that holds no other member's H/V pair.
    ''' </summary>
    Friend WithEvents RadioButtonOverlap As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonGap As System.Windows.Forms.RadioButton
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TextBoxWelda As System.Windows.Forms.TextBox
    Friend WithEvents LabelWeld As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TextBoxOverlap As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents ImageListFail As System.Windows.Forms.ImageList
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents LabelName As System.Windows.Forms.Label

    'Data
    ''' <summary>
    ''' License reads False until it is set.
    ''' </summary>
    Public License As Boolean             'Y if user applied a valid Brimevio License

    'File saving variables
    Private VersionOfOpenedFile As Double   'Distinguishes between an old version and a new version. DO NOT SET THIS EXCEPT WHEN OPENING A FILE - Used to see if we can smoothly go from the old save to the new save

    ''' <summary>
    ''' Public reference fields start as Nothing. Until oLanguage and oDesignModule are assigned,
    ''' any code that dereferences them throws a NullReferenceException.
    ''' </summary>
    Public oLanguage As LanguageDataBase  'Language data to be provided by HostForm
    Public oDesignModule As DesignModule  'Calculation datal to be provided by HostForm
    Public ReportFolder As String    'Folder from the Job that cut the joint.  This should be passed in when the joint is cut.
    Private AllowUpdate As Boolean

#End Region

    'UserControl 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' disposing is False when the call comes from the finalizer, where other managed
            ' objects may already be finalized, so components is released only on an explicit
            ' Dispose. components stays Nothing when no container-owned components were created,
            ' which is why it is checked before use.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Because this sits in the Finally block, the base UserControl is always disposed,
            ' even when disposing the components container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
