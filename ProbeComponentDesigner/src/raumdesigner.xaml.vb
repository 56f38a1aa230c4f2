Imports System.Windows.Controls
Imports System.Windows.Resources
Imports System.Xml.Serialization
Imports PassportLib
Imports PDS = ProbeDatastructure.Serializer
Imports PS = ProbeDatastructure.Structure
Partial Public Class ComponentData
    Inherits System.Windows.Window

End Class
