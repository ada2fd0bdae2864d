' Declares part of a Windows Forms form class: a component container, grid text-box columns, a
' label and a combo box exposed as Friend WithEvents fields, and a few private state fields.
' WithEvents lets Handles clauses in other parts of this partial class bind to these controls'
' events.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmConfig
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend access lets any code in the same assembly reach these columns directly, not just this
    ''' form.
    ''' </summary>
    Friend WithEvents DGUlohaeditCol5 As DataGridViewTextBoxColumn
    Friend WithEvents DGUlohaeditCol8 As DataGridViewTextBoxColumn
    Friend WithEvents DGUlohaeditCol9 As DataGridViewTextBoxColumn
    Friend WithEvents DGUlohaeditCol6 As DataGridViewTextBoxColumn
    Friend WithEvents DGUlohaeditCol10 As DataGridViewTextBoxColumn
    Friend WithEvents DGUlohaeditCol7 As DataGridViewTextBoxColumn
    Friend WithEvents LblInfo1 As Label
    Friend WithEvents CmbCheckWM3 As ComboBox
    Friend WithEvents LblCheckWM3 As Label
    Friend WithEvents DGSestaveniCol1 As DataGridViewTextBoxColumn
    Friend WithEvents DGSestaveniCol2 As DataGridViewTextBoxColumn
    Friend WithEvents DGSestaveniCol3 As DataGridViewTextBoxColumn
    Friend WithEvents DGSestaveniCol4 As DataGridViewTextBoxColumn
    Friend WithEvents DGSestaveniCol5 As DataGridViewTextBoxColumn
    Friend WithEvents DGSestaveniCol6 As DataGridViewTextBoxColumn
    Friend WithEvents DGSestaveniCol7 As DataGridViewTextBoxColumn
    Friend WithEvents DGSestaveniCol8 As DataGridViewTextBoxColumn
    Friend WithEvents DGSestaveniCol9 As DataGridViewTextBoxColumn

    ''' <summary>
    ''' These private fields start at their defaults, False for the Booleans and 0 for the Integers,
    ''' until code assigns them.
    ''' </summary>
    Private drag As Boolean
    Private rs As Boolean
    Private mousex As Integer
    Private mousey As Integer
    ''' <summary>
    ''' Starts as Nothing rather than an empty string until assigned.
    ''' </summary>
    Private cfgsaved As String
End Class
