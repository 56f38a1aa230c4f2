Imports blaxxun.Cc3D
Imports System.Windows.Media.Media3D
Imports System.Windows.Markup
Imports System.Xaml

Partial Public Class ComponentData
    Inherits System.Windows.Window

#Region "Properties"

    Friend WithEvents TbExtension_CB13 As System.Windows.Controls.ComboBox
    ''' <summary>
    ''' Each part-data row is declared as a StackPanel followed by three text boxes and one combo
    ''' box, all sharing the row's number suffix. Keep the suffixes matched when adding or renaming
    ''' a row. A Handles clause names its field directly, so a renamed field must also be renamed in
    ''' every Handles clause that uses it, or that clause no longer compiles.
    ''' </summary>
    Friend WithEvents TbExtension_StckP_PartData14 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_TB1_14 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB2_14 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_CB14 As System.Windows.Controls.ComboBox
    Friend WithEvents TbExtension_StckP_PartData15 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_TB1_15 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB2_15 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_CB15 As System.Windows.Controls.ComboBox
    Friend WithEvents TbExtension_StckP_PartData16 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_TB1_16 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB2_16 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_CB16 As System.Windows.Controls.ComboBox
    Friend WithEvents TbExtension_StckP_PartData17 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_TB1_17 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB2_17 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_CB17 As System.Windows.Controls.ComboBox
    Friend WithEvents TbExtension_StckP_PartData18 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_TB1_18 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB2_18 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_CB18 As System.Windows.Controls.ComboBox
    Friend WithEvents TbExtension_StckP_PartData19 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_TB1_19 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB2_19 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_CB19 As System.Windows.Controls.ComboBox
    Friend WithEvents TbExtension_StckP_PartData20 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_TB1_20 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB2_20 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_CB20 As System.Windows.Controls.ComboBox
    Friend WithEvents TbExtension_StckP_PartData21 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_TB1_21 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB2_21 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_CB21 As System.Windows.Controls.ComboBox
    Friend WithEvents TbExtension_StckP_PartData22 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_TB1_22 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_TB2_22 As System.Windows.Controls.TextBox
    Friend WithEvents TbExtension_CB22 As System.Windows.Controls.ComboBox
    Friend WithEvents TbExtension_StckP_PartData23 As System.Windows.Controls.StackPanel

#End Region


End Class
