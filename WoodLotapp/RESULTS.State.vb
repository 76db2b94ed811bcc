Partial Public Class RESULTS
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    'GLOBAL VARIABLES

    'empty canvas and plotting parameters
    Public minX As Double = 9999999999
    Public minY As Double = 9999999999
    ''' <summary>
    ''' The max bounds start below any real coordinate and the min bounds start above it, so the
    ''' first plotted point replaces all four.
    ''' </summary>
    Public maxX As Double = -9999999999
    Public maxY As Double = -9999999999

    'View window parameters
    Public map_center As New CommonClasses.PointD
    Public mouse_down As New CommonClasses.PointD
    Public mouse_up As New CommonClasses.PointD

    Dim SelectedPoly As Integer = 0
    ''' <summary>
    ''' -1 means nothing is selected.
    ''' </summary>
    Dim SelectedOpen As Integer = -1
    Dim SelectedSU As Integer = -1
    Dim SelectedFC As Integer = -1

    'Treeview Variables
    Dim SelectedFeatureClass As Integer = -1
    ''' <summary>
    ''' The declared bound is the last index, so this holds 51 entries, 0 to 50.
    ''' </summary>
    Dim FClist(50) As FCpolyAttr
    Dim FCcount As Integer = 0
    Dim SUlist(50) As SUpolyAttr
    Dim SUcount As Integer = 0
    Dim TreeSelectEvent As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs even if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
