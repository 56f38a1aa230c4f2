Imports Microsoft.VisualBasic
Imports System
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports ProbeComponentDesigner.MathAndMore
Imports ProbeComponentDesigner.Shapes
Imports System.Windows
Imports System.Windows.Documents
Imports System.Windows.Controls
Imports System.Windows.Threading

Partial Public Class ComponentData
	Inherits Window

#Region "BLOCK 1 VRML-Update"
    'Rufe VrmlProgramm auf und in Abhängigkeit vom Taster wird die Sub aufgerufen'
    Public Sub VrmlProbe()
        ' Any exception from the chosen Vrml sub ends up in the message box below and is not
        ' rethrown, so the caller never sees it.
        Try
            'Wird als "Vrml-Nachricht" verschickt (Blaxx-Tunes)'
            'Böse Erinnerung an Blaxx-Tunes'
            PrbTyp = My.Settings.ProbeTyp

            ' With no probe type saved, the preview is left as it is and no message is shown.
            If PrbTyp Is Nothing Then
                'Nichts tun'
            Else
                'Probentyp wird für die Wahl der Sub für die VRML-Nachricht benötigt'
                If PrbTyp = "Sphere" Then
                    'Meine Erfahrung: So funzt die VRML-Nachricht'
                    VrmlSphere()
                End If
                ' These are separate If blocks, not ElseIf, but the values differ, so at most one
                ' sub runs. A type that matches none of them leaves the preview unchanged without
                ' any message.
                If PrbTyp = "Cylinder" Then
                    VrmlCylinder()
                End If
                ' Only the polygon type runs PolygonBerechnen before its Vrml sub; the other types
                ' call theirs directly.
                If PrbTyp = "Polygon" Then
                    PolygonBerechnen()
                    VrmlPolygon()
                End If
                If PrbTyp = "Halfsphere" Then
                    VrmlHalfsphere()
                End If
                If PrbTyp = "Disk" Then
                    VrmlDisk()
                End If
                If PrbTyp = "Extension" Then
                    'Meine Erfahrung: So funzt die VRML-Nachricht'
                    VrmlExtension()
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error in Sub VrmlCylinder", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

    Public Sub VrmlUpdate()

        Dim s As String = My.Settings.ProbeTyp
        Dim a As String = My.Application.Info.DirectoryPath
        ' DirectoryPath has no trailing backslash, so it is added here. Taster.wrl must sit in the
        ' folder of the executable.
        Dim VrmlUpdate = a + "\Taster.wrl"
        axBitM.url = VrmlUpdate

        ' Refresh comes after the url is set, so the viewer redraws with that file.
        axBitM.Refresh()

    End Sub

#End Region
End Class
