Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Threading

Imports System.Windows.Media.Animation
Imports System.Windows.Media.Effects
Imports Microsoft.Win32
Imports System.IO.Compression
Imports System.Windows.Markup
Imports System.Windows.Threading.DispatcherPriority

Partial Public Class ComponentData
    Inherits Window

#Region "Fields/Properties"

#End Region


End Class
