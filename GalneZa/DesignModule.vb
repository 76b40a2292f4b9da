Imports JalmeTra
Imports ZenneVan
Imports BrimevioFileIO
Imports PririTix
Imports concrete
Imports Steel
Imports Timber
Imports ColumnFooting
Partial Public Class DesignModule
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public License As Boolean = False ' Is there license
    Public LoadCombinations As Boolean = False ' Are there load combinations
    Public LoadCases As New List(Of clsLoadCase) ' Load Cases used in desing
    ''' <summary>
    ''' WithEvents lets handlers bind to DataModel events with Handles.
    ''' </summary>
    Public WithEvents DataModel As New DataModel

    Public ResultsPanel As New Panel()

    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally runs the base Dispose even if disposing the components throws.
        Try
            ' Components are released only on an explicit Dispose, not from the finalizer, and are
            ' Nothing when the designer added none.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
