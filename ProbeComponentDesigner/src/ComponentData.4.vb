Imports blaxxun.Cc3D
Imports System.Windows.Media.Media3D
Imports System.Windows.Markup
Imports System.Xaml

Partial Public Class ComponentData
    Inherits System.Windows.Window

#Region "Properties"

#End Region


End Class
