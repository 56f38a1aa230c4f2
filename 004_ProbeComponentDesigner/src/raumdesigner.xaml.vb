Imports System.Windows.Controls
Imports System.Windows.Resources
Imports System.Xml.Serialization
Imports PassportLib
Imports PDS = ProbeDatastructure.Serializer
Imports PS = ProbeDatastructure.Structure
Partial Public Class ComponentData
    Inherits System.Windows.Window

    ''' <summary>
    ''' WithEvents lets methods subscribe with Handles clauses. Assigning a new control to one of
    ''' these fields moves those handlers to the new instance, and renaming a field breaks every
    ''' Handles clause that names it.
    ''' </summary>
    Friend WithEvents TbExtension_Type_RBCube3 As RadioButton
    Friend WithEvents TbExtension_Type_RBSphere3 As RadioButton
    ''' <summary>
    ''' Each part follows one naming pattern: a StackPanel TbExtension_StckP_PartN plus RadioButtons
    ''' for cone, cylinder, cube and sphere ending in the same N. Keep that suffix identical across
    ''' the panel and its buttons when adding or renaming a part.
    ''' </summary>
    Friend WithEvents TbExtension_StckP_Part4 As StackPanel
    Friend WithEvents TbExtension_Type_RBCone4 As RadioButton
    Friend WithEvents TbExtension_Type_RBCyl4 As RadioButton
    Friend WithEvents TbExtension_Type_RBCube4 As RadioButton
    Friend WithEvents TbExtension_Type_RBSphere4 As RadioButton
    Friend WithEvents TbExtension_StckP_Part5 As StackPanel
    Friend WithEvents TbExtension_Type_RBCone5 As RadioButton
    Friend WithEvents TbExtension_Type_RBCyl5 As RadioButton
    Friend WithEvents TbExtension_Type_RBCube5 As RadioButton
    Friend WithEvents TbExtension_Type_RBSphere5 As RadioButton
    Friend WithEvents TbExtension_StckP_Part6 As StackPanel
    Friend WithEvents TbExtension_Type_RBCone6 As RadioButton
    Friend WithEvents TbExtension_Type_RBCyl6 As RadioButton
    Friend WithEvents TbExtension_Type_RBCube6 As RadioButton
    Friend WithEvents TbExtension_Type_RBSphere6 As RadioButton
    Friend WithEvents TbExtension_StckP_Part7 As StackPanel
    Friend WithEvents TbExtension_Type_RBCone7 As RadioButton
    Friend WithEvents TbExtension_Type_RBCyl7 As RadioButton
    Friend WithEvents TbExtension_Type_RBCube7 As RadioButton
    Friend WithEvents TbExtension_Type_RBSphere7 As RadioButton
    Friend WithEvents TbExtension_StckP_Part8 As StackPanel
    Friend WithEvents TbExtension_Type_RBCone8 As RadioButton
    Friend WithEvents TbExtension_Type_RBCyl8 As RadioButton
    Friend WithEvents TbExtension_Type_RBCube8 As RadioButton
    Friend WithEvents TbExtension_Type_RBSphere8 As RadioButton
    Friend WithEvents TbExtension_StckP_Part9 As StackPanel
    Friend WithEvents TbExtension_Type_RBCone9 As RadioButton
    Friend WithEvents TbExtension_Type_RBCyl9 As RadioButton
    Friend WithEvents TbExtension_Type_RBCube9 As RadioButton
    Friend WithEvents TbExtension_Type_RBSphere9 As RadioButton
    Friend WithEvents TbExtension_StckP_Part10 As StackPanel
    Friend WithEvents TbExtension_Type_RBCone10 As RadioButton
    Friend WithEvents TbExtension_Type_RBCyl10 As RadioButton
    Friend WithEvents TbExtension_Type_RBCube10 As RadioButton
    Friend WithEvents TbExtension_Type_RBSphere10 As RadioButton
    Friend WithEvents TbExtension_StckP_Part11 As StackPanel
    Friend WithEvents TbExtension_Type_RBCone11 As RadioButton
    Friend WithEvents TbExtension_Type_RBCyl11 As RadioButton

End Class
