' Declares the designer-generated half of a Windows Forms window: grid columns and input controls
' held in WithEvents fields, plus public and private fields for the form's code to share, holding
' map size, polygon point lists, mouse drag flags, selected layer and species indexes, and
' submission text and folder paths.
Imports System.Text
Imports CommonClasses
Imports Microsoft.SqlServer.Types
Imports Microsoft.SqlServer

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class RESULTS
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, any handler bound with a Handles clause is attached
    ''' when a control is assigned to the field, and moves to the new control if the field is
    ''' reassigned.
    ''' </summary>
    Friend WithEvents License As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CPID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CBID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Prilicense As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents btnOpeningNoSpatial As System.Windows.Forms.Button
    Friend WithEvents cmbActionCode As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtFCSiteIndex As System.Windows.Forms.TextBox
    Friend WithEvents rdoOpeningID As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTenureKey As System.Windows.Forms.RadioButton
    Friend WithEvents txtOpeningID As System.Windows.Forms.TextBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents txtCutBlockID As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCuttingPermit As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtLicenseNo As System.Windows.Forms.TextBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents btn8layers As System.Windows.Forms.Button
    Friend WithEvents col1 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents col2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnDelete As System.Windows.Forms.DataGridViewButtonColumn

    Public SpatialType As Integer
    Public map_width As Double
    Public map_height As Double
    ''' <summary>
    ''' Each polygon field is a list of point lists, so one shape can hold several separate point
    ''' sequences; none has an initializer, so each stays Nothing until assigned.
    ''' </summary>
    Public Openpoly As List(Of List(Of PointD))
    Public SUpoly As List(Of List(Of PointD))
    Public FCpoly As List(Of List(Of PointD))
    ''' <summary>
    ''' Both flags start False, since these Boolean fields have no initializer.
    ''' </summary>
    Public dragging As Boolean
    Public mouse_moved As Boolean

    Public SpatialChanged As Boolean
    Private SelectedLayer As Integer
    Private SelectedSpecies As Integer

    ''' <summary>
    ''' Submission starts as Nothing, so it must be given a StringBuilder before any text is
    ''' appended to it.
    ''' </summary>
    Public Submission As StringBuilder
    Public SubmissionDir As String
    Public ShapeDir As String

    Private OpeningAttribute As OpeningAttr

End Class
