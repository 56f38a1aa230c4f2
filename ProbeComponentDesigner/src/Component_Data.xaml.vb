' Writes the fixed opening of a VRML 2.0 scene for the probe type stored in the settings.
' VrmlBasic first works out a camera height Y and distance z from the probe type and length. It
' then overwrites Taster.wrl in the application folder with a background, that camera, examine
' navigation, four named appearances and, for every type except Halfsphere, a TruncatedCone
' prototype. All output goes through file number 1, and the RB_V1Poly radio button decides which
' polygon radius feeds the camera.
Imports System.Math
Imports System.Windows

Partial Public Class ComponentData
    Inherits System.Windows.Window

    ''' <summary>
    ''' Nothing is written when ProbeTyp is Nothing. Type names are compared exactly, so a value
    ''' matching none of the cases keeps Y and z at 0 and places the camera at the origin.
    ''' </summary>
    Sub VrmlBasic()
        ' Y and z are Integer, so fractional results are rounded to the nearest even number when
        ' they are assigned.
        Dim Y As Integer
        Dim z As Integer

        Dim i As Integer
        Try
            PrbTyp = My.Settings.ProbeTyp
            If PrbTyp IsNot Nothing Then 'Get Information fom File

                If PrbTyp = "Sphere" Or PrbTyp = "Cylinder" Then
                    ' Example: a length of 5 gives -(2.5 + 2) = -4.5, stored as -4, and z = 5 * 2
                    ' = 10.
                    Y = ((My.Settings.ProbeLenght / 2) + 2) * -1
                    z = My.Settings.ProbeLenght
                    z = z * 2
                End If
                'Invert-Vektor für vrml-up-vektor
                If PrbTyp = "Polygon" Then
                    ' A checked RB_V1Poly uses PolyRadius1, otherwise PolyRadius2; in both cases
                    ' the camera height is the negated radius.
                    If RB_V1Poly.IsChecked = True Then
                        Y = My.Settings.PolyRadius1 * -1
                        z = My.Settings.ProbeLenght
                        z = z * 2
                    Else
                        Y = My.Settings.PolyRadius2 * -1
                        z = My.Settings.ProbeLenght
                        z = z * 2
                    End If
                End If
                If PrbTyp = "Halfsphere" Then
                    ' These values are never written, because the Halfsphere viewpoint below uses
                    ' a fixed position instead of Y and z.
                    Y = My.Settings.ProbeLenght * -1
                    z = My.Settings.ProbeLenght
                End If
                If PrbTyp = "Disk" Then
                    Y = ((My.Settings.ProbeLenght / 2) + 2) * -1
                    z = My.Settings.ProbeLenght
                    ' Multiplying by 2.5 gives a Double that is rounded back to Integer; a length
                    ' of 5 gives 12.5, stored as 12.
                    z = z * 2.5
                End If
                If PrbTyp = "Extension" Then
                    ' Only the camera sees the larger value; the stored length stays as it is.
                    ' For example, 5 gives the camera 15 on every call.
                    Dim Lenght As Double = My.Settings.ProbeLenght
                    If Lenght < 20 Then
                        Lenght = Lenght + 10
                    End If
                    ' Continuing the example of 15: Y = -(7.5 + 1) = -8.5, stored as -8, and z =
                    ' 30.
                    Y = ((Lenght / 2) + 1) * -1
                    z = Lenght
                    z = z * 2
                End If


                ' OpenMode.Output creates the file or empties an existing one, so each call starts
                ' the scene from scratch; every PrintLine below writes to this file number 1.
                FileOpen(1, My.Application.Info.DirectoryPath & "\Taster.wrl", OpenMode.Output) 'Create the Taster.wrl

                PrintLine(1, "#VRML V2.0 utf8")
                PrintLine(1, "")
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Background Color")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Background {")
                ' Halfsphere gets one flat light gray sky. Other types get gradients that run from
                ' black near the zenith and nadir to light gray at 1.571 rad, a quarter turn,
                ' which is the horizon.
                If PrbTyp = "Halfsphere" Then
                    PrintLine(1, "skyColor 0.8 0.8 0.8")
                    PrintLine(1, "}")
                    PrintLine(1, "")
                Else
                    PrintLine(1, "skyColor [")
                    PrintLine(1, "0.0 0.0 0.0,")
                    PrintLine(1, "0.1 0.1 0.1,")
                    PrintLine(1, "0.9 0.9 0.9")
                    PrintLine(1, "]")
                    PrintLine(1, "skyAngle [0.1, 1.571]")
                    PrintLine(1, "groundColor [")
                    PrintLine(1, "0.0 0.0 0.0,")
                    PrintLine(1, "0.1 0.1 0.1,")
                    PrintLine(1, "0.9 0.9 0.9")
                    PrintLine(1, "]")
                    PrintLine(1, "groundAngle [0.1, 1.571]")
                    PrintLine(1, "}")
                    PrintLine(1, "")
                End If
                If PrbTyp = "Halfsphere" Then
                    PrintLine(1, "#-------------------")
                    PrintLine(1, "# Defining Viewpoint")
                    PrintLine(1, "#-------------------")
                    PrintLine(1, "DEF Main Viewpoint {")
                    ' The default view looks along -Z; rotating it by 1.57 rad about X turns it to
                    ' +Y, so the camera sits 20 units below the origin looking up. The very small
                    ' fieldOfView gives a strongly zoomed, almost parallel view.
                    PrintLine(1, "position 0 -20 0")
                    PrintLine(1, "orientation" & vbTab & "1.0 0.0 0.0 1.57")
                    PrintLine(1, "fieldOfView" & vbTab & "0.007")
                    PrintLine(1, "description ""Main View""")
                    PrintLine(1, "}")
                    PrintLine(1, "")

                Else
                    PrintLine(1, "#-------------------")
                    PrintLine(1, "# Defining Viewpoint")
                    PrintLine(1, "#-------------------")
                    PrintLine(1, "DEF Main Viewpoint {")
                    ' With orientation 1 0 0 0 the camera keeps the default view along -Z, so a
                    ' negative Y and positive z put it below and in front of the origin, looking
                    ' toward the model.
                    PrintLine(1, "position 0.0 " & Y & " " & z)
                    PrintLine(1, "orientation 1 0 0 0")
                    PrintLine(1, "description ""Main View""")
                    PrintLine(1, "}")
                    PrintLine(1, "")
                End If

                PrintLine(1, "#-------------------")
                PrintLine(1, "# Defining NavigationInfo")
                PrintLine(1, "#-------------------")
                PrintLine(1, "NavigationInfo {")
                ' Examine mode lets the viewer turn the model around instead of walking through
                ' the scene.
                PrintLine(1, "type examine")
                PrintLine(1, "}")
                PrintLine(1, "")

                'Define Color
                PrintLine(1, "#-------------------")
                PrintLine(1, "# Defining Carbon Color")
                PrintLine(1, "#-------------------")
                ' Each appearance sits in a Shape with no geometry, so nothing is drawn here. The
                ' DEF names only make Carbon, Ceramics, Gray and Rubin available to later USE
                ' references in the same file.
                PrintLine(1, "Shape {")
                PrintLine(1, "appearance DEF Carbon Appearance {")
                PrintLine(1, "material Material {")
                PrintLine(1, "diffuseColor 0.2 0.2 0.2")
                PrintLine(1, "specularColor 1.0 1.0 1.0")
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "")

                PrintLine(1, "#-------------------")
                PrintLine(1, "# Defining Ceramics Color")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Shape {")
                PrintLine(1, "appearance DEF Ceramics Appearance {")
                PrintLine(1, "material Material {")
                PrintLine(1, "diffuseColor 0.9 0.9 0.9")
                PrintLine(1, "specularColor 0.2 0.2 0.2")
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "")

                PrintLine(1, "#-------------------")
                PrintLine(1, "# Defining GRAY Color")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Shape {")
                PrintLine(1, "appearance DEF Gray Appearance {")
                PrintLine(1, "material Material {")
                PrintLine(1, "diffuseColor 0.6 0.6 0.6")
                PrintLine(1, "specularColor 0.7 0.7 0.7")
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "")

                PrintLine(1, "#-------------------")
                PrintLine(1, "# Defining Rubin Color")
                PrintLine(1, "#-------------------")
                PrintLine(1, "Shape {")
                PrintLine(1, "appearance DEF Rubin Appearance {")
                PrintLine(1, "material Material {")
                PrintLine(1, "diffuseColor 0.7 0 0")
                PrintLine(1, "specularColor 0.8 0 0")
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "}")
                PrintLine(1, "")

                ' The Halfsphere scene gets no cone prototype, so it cannot instantiate
                ' TruncatedCone.
                If PrbTyp <> "Halfsphere" Then
                    PrintLine(1, "#------------------------------")
                    PrintLine(1, "#  TRUNCATED CONE PROTOTYPE ")
                    PrintLine(1, "#------------------------------")
                    ' The prototype builds a cone frustum as an Extrusion along Y: a unit circle
                    ' is scaled to bottomRadius at the base and to topRadius at the given height.
                    PrintLine(1, "PROTO TruncatedCone [")
                    PrintLine(1, "field SFFloat bottomRadius 1")
                    PrintLine(1, "field SFFloat topRadius 1")
                    PrintLine(1, "field SFFloat height 1")
                    PrintLine(1, "field SFBool beginCap TRUE")
                    PrintLine(1, "field SFBool endCap TRUE")
                    PrintLine(1, "field SFFloat creaseAngle 0")
                    PrintLine(1, "field MFRotation orientation 0 0 1 0")
                    PrintLine(1, "field SFBool solid TRUE")
                    PrintLine(1, "exposedField SFNode appearance NULL")
                    PrintLine(1, "]")
                    PrintLine(1, "{")
                    PrintLine(1, "Group {")
                    PrintLine(1, "children [")
                    PrintLine(1, "Shape {")
                    PrintLine(1, "geometry DEF ETS Extrusion {")
                    PrintLine(1, "beginCap IS beginCap")
                    PrintLine(1, "endCap IS endCap")
                    PrintLine(1, "creaseAngle IS creaseAngle")
                    PrintLine(1, "orientation IS orientation")
                    PrintLine(1, "solid IS solid")
                    PrintLine(1, "crossSection [")
                    ' i runs over 361 whole degrees and i / 180 * pi converts them to radians, so
                    ' the first and last points are both (1, 0) and close the ring. Negating the
                    ' sine reverses the direction in which the circle is traced, and each
                    ' coordinate keeps four decimals.
                    For i = 0 To 360
                        PrintLine(1, Round(Cos((i / 180) * pi), 4) & " " & Round(-Sin((i / 180) * pi), 4) & ",")
                    Next
                    PrintLine(1, "]")
                    PrintLine(1, "}")
                    PrintLine(1, "appearance IS appearance")
                    PrintLine(1, "}")
                    PrintLine(1, "DEF Scr Script {")
                    PrintLine(1, "field SFNode ETS USE ETS")
                    PrintLine(1, "field SFFloat bottomRadius IS bottomRadius")
                    PrintLine(1, "field SFFloat topRadius IS topRadius")
                    PrintLine(1, "field SFFloat height IS height")
                    PrintLine(1, "eventOut MFVec3f spine_changed")
                    PrintLine(1, "eventOut MFVec2f scale_changed")
                    PrintLine(1, "field SFVec2f scale_0 1 1")
                    PrintLine(1, "field SFVec3f spine_0 0 0 0")
                    ' initialize writes two spine points: spine_0 as it is, (0, 0, 0), and then
                    ' spine_0 with its second component set to height. This gives a straight
                    ' vertical spine, and the two scales are (1, 1) multiplied by each radius.
                    PrintLine(1, "url[""javascript: function initialize(){")
                    PrintLine(1, "spine_changed[0]=spine_0;")
                    PrintLine(1, "spine_0[1]=height;")
                    PrintLine(1, "spine_changed[1]=spine_0;")
                    PrintLine(1, "scale_changed[0]=scale_0.multiply(bottomRadius);")
                    PrintLine(1, "scale_changed[1]=scale_0.multiply(topRadius);")
                    PrintLine(1, "}")
                    ' Chr(34) supplies the closing quote of the JavaScript url string opened
                    ' above.
                    PrintLine(1, Chr(34))
                    PrintLine(1, "]")
                    PrintLine(1, "}")
                    PrintLine(1, "]")
                    ' These routes pass the spine and scale computed in initialize into the
                    ' Extrusion named ETS, which is how the prototype fields reach the geometry.
                    PrintLine(1, "ROUTE Scr.scale_changed TO ETS.set_scale")
                    PrintLine(1, "ROUTE Scr.spine_changed TO ETS.set_spine")
                    PrintLine(1, "}")
                    PrintLine(1, "}")
                    PrintLine(1, "")
                End If
            End If
        Catch ex As Exception
            ' Any exception, such as the file failing to open, is only shown in a message box and
            ' not rethrown, so the caller gets no sign that the scene is incomplete.
            MessageBox.Show(ex.Message, "Error in Sub VrmlBasic", MessageBoxButton.OK, MessageBoxImage.Error)
        End Try
    End Sub

End Class
