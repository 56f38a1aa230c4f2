Partial Public Class ComponentData
    Inherits System.Windows.Window

    ''' <summary>
    ''' WithEvents lets methods attach to these buttons with a Handles clause. Assigning another
    ''' control to the field moves those handlers from the old control to the new one. Friend makes
    ''' the field reachable from anywhere in the assembly, not only this window.
    ''' </summary>
    Friend WithEvents TbExtension_Type_RBCube11 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBSphere11 As System.Windows.Controls.RadioButton
    ''' <summary>
    ''' Each StackPanel here is declared just before four RadioButtons with the same number suffix.
    ''' If those buttons sit directly in that panel and set no GroupName, WPF treats them as one
    ''' group. Then checking one shape unchecks the others for that part only.
    ''' </summary>
    Friend WithEvents TbExtension_StckP_Part12 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_Type_RBCone12 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBCyl12 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBCube12 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBSphere12 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_StckP_Part13 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_Type_RBCone13 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBCyl13 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBCube13 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBSphere13 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_StckP_Part14 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_Type_RBCone14 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBCyl14 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBCube14 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBSphere14 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_StckP_Part15 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_Type_RBCone15 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBCyl15 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBCube15 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBSphere15 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_StckP_Part16 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_Type_RBCone16 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBCyl16 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBCube16 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBSphere16 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_StckP_Part17 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_Type_RBCone17 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBCyl17 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBCube17 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBSphere17 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_StckP_Part18 As System.Windows.Controls.StackPanel
    Friend WithEvents TbExtension_Type_RBCone18 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBCyl18 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_Type_RBSphere18 As System.Windows.Controls.RadioButton
    Friend WithEvents TbExtension_StckP_Part19 As System.Windows.Controls.StackPanel

End Class
