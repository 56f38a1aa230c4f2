' Switches the component data area of this window between components 11 through 15 when one of
' their radio buttons is clicked. Each click handler first confirms its button is checked. It then
' retitles the shared group box with the component number and replays the click handler of
' whichever shape button (cone, cylinder, cube or sphere) is checked for that component. Last, it
' sets the Visibility of 48 stack panels so that only the part panel and part data panel with the
' same number stay shown. Every handler assigns all 48 panels, so the result does not depend on
' which component was shown before.
Imports System.Windows
Imports System.Windows.Controls

Partial Public Class ComponentData
	Inherits System.Windows.Window

	''' <summary>
	''' Runs on a click of the component 11 button. The same sender and event arguments are passed
	''' unchanged to the shape handler it replays, so that handler receives the component button as
	''' its sender, not its own shape button.
	''' </summary>
	Private Sub TbExtension_Part_RB_11_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Part_RB_11.Click
		' IsChecked is a nullable Boolean, so comparing it with True skips the whole body both
		' when the button is unchecked and when its state is Nothing; such a click changes neither
		' the header nor any panel.
		If TbExtension_Part_RB_11.IsChecked = True Then
			' The header is shared by all five components, so the text set here is the only thing
			' that tells the user which component the visible data belongs to.
			TbExtension_GB_Part.Header = "Daten Komponente 11"
			' The four shape checks are separate If blocks rather than ElseIf. If more than one
			' shape button were checked, each matching handler would run, in the order cone,
			' cylinder, cube, sphere. If none is checked, no shape handler runs and only the
			' header and panels change.
			If TbExtension_Type_RBCone11.IsChecked = True Then
				TbExtension_Type_RBCone11_Click(sender, e)

			End If
			If TbExtension_Type_RBCyl11.IsChecked = True Then
				TbExtension_Type_RBCyl11_Click(sender, e)

			End If
			If TbExtension_Type_RBCube11.IsChecked = True Then
				TbExtension_Type_RBCube11_Click(sender, e)

			End If
			If TbExtension_Type_RBSphere11.IsChecked = True Then
				TbExtension_Type_RBSphere11_Click(sender, e)
			End If

			' The integers are converted to System.Windows.Visibility, where 0 is Visible and 1 is
			' Hidden. Hidden panels still reserve their layout space, unlike Collapsed (2). These
			' assignments come after the shape handlers, so any Visibility those handlers give to
			' these 48 panels is replaced here.
			TbExtension_StckP_Part1.Visibility = 1
			TbExtension_StckP_Part2.Visibility = 1
			TbExtension_StckP_Part3.Visibility = 1
			TbExtension_StckP_Part4.Visibility = 1
			TbExtension_StckP_Part5.Visibility = 1
			TbExtension_StckP_Part6.Visibility = 1
			TbExtension_StckP_Part7.Visibility = 1
			TbExtension_StckP_Part8.Visibility = 1
			TbExtension_StckP_Part9.Visibility = 1
			TbExtension_StckP_Part10.Visibility = 1
			' Only the panel whose number matches the clicked component gets 0; for component 11
			' this is that panel, and the other 23 part panels end up Hidden.
			TbExtension_StckP_Part11.Visibility = 0
			TbExtension_StckP_Part12.Visibility = 1
			TbExtension_StckP_Part13.Visibility = 1
			TbExtension_StckP_Part14.Visibility = 1
			TbExtension_StckP_Part15.Visibility = 1
			TbExtension_StckP_Part16.Visibility = 1
			TbExtension_StckP_Part17.Visibility = 1
			TbExtension_StckP_Part18.Visibility = 1
			TbExtension_StckP_Part19.Visibility = 1
			TbExtension_StckP_Part20.Visibility = 1
			TbExtension_StckP_Part21.Visibility = 1
			TbExtension_StckP_Part22.Visibility = 1
			TbExtension_StckP_Part23.Visibility = 1
			TbExtension_StckP_Part24.Visibility = 1

			' The data panels follow the same rule as the part panels, so once this handler
			' finishes, the part panel and data panel of one component are shown together and no
			' other pair is.
			TbExtension_StckP_PartData1.Visibility = 1
			TbExtension_StckP_PartData2.Visibility = 1
			TbExtension_StckP_PartData3.Visibility = 1
			TbExtension_StckP_PartData4.Visibility = 1
			TbExtension_StckP_PartData5.Visibility = 1
			TbExtension_StckP_PartData6.Visibility = 1
			TbExtension_StckP_PartData7.Visibility = 1
			TbExtension_StckP_PartData8.Visibility = 1
			TbExtension_StckP_PartData9.Visibility = 1
			TbExtension_StckP_PartData10.Visibility = 1
			' Same position as the 0 in the part list above; if the two lists disagreed, a part
			' panel would be shown next to another component's data panel.
			TbExtension_StckP_PartData11.Visibility = 0
			TbExtension_StckP_PartData12.Visibility = 1
			TbExtension_StckP_PartData13.Visibility = 1
			TbExtension_StckP_PartData14.Visibility = 1
			TbExtension_StckP_PartData15.Visibility = 1
			TbExtension_StckP_PartData16.Visibility = 1
			TbExtension_StckP_PartData17.Visibility = 1
			TbExtension_StckP_PartData18.Visibility = 1
			TbExtension_StckP_PartData19.Visibility = 1
			TbExtension_StckP_PartData20.Visibility = 1
			TbExtension_StckP_PartData21.Visibility = 1
			TbExtension_StckP_PartData22.Visibility = 1
			TbExtension_StckP_PartData23.Visibility = 1
			TbExtension_StckP_PartData24.Visibility = 1
		End If
	End Sub

	''' <summary>
	''' Repeats the steps of the component 11 handler with 12 in the header text, in the four shape
	''' button names and in the position of the 0 in both panel lists.
	''' </summary>
	Private Sub TbExtension_Part_RB_12_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Part_RB_12.Click
		If TbExtension_Part_RB_12.IsChecked = True Then
			TbExtension_GB_Part.Header = "Daten Komponente 12"
			' Shape handlers are called as ordinary methods, not raised as routed events, so each
			' one finishes before the panel assignments below begin.
			If TbExtension_Type_RBCone12.IsChecked = True Then
				TbExtension_Type_RBCone12_Click(sender, e)

			End If
			If TbExtension_Type_RBCyl12.IsChecked = True Then
				TbExtension_Type_RBCyl12_Click(sender, e)

			End If
			If TbExtension_Type_RBCube12.IsChecked = True Then
				TbExtension_Type_RBCube12_Click(sender, e)

			End If
			If TbExtension_Type_RBSphere12.IsChecked = True Then
				TbExtension_Type_RBSphere12_Click(sender, e)
			End If

			TbExtension_StckP_Part1.Visibility = 1
			TbExtension_StckP_Part2.Visibility = 1
			TbExtension_StckP_Part3.Visibility = 1
			TbExtension_StckP_Part4.Visibility = 1
			TbExtension_StckP_Part5.Visibility = 1
			TbExtension_StckP_Part6.Visibility = 1
			TbExtension_StckP_Part7.Visibility = 1
			TbExtension_StckP_Part8.Visibility = 1
			TbExtension_StckP_Part9.Visibility = 1
			TbExtension_StckP_Part10.Visibility = 1
			TbExtension_StckP_Part11.Visibility = 1
			' Example: clicking component 12 right after component 11 sets Part11 back to 1 two
			' lines above and this panel to 0, leaving Part12 and PartData12 as the only visible
			' pair of the 48.
			TbExtension_StckP_Part12.Visibility = 0
			TbExtension_StckP_Part13.Visibility = 1
			TbExtension_StckP_Part14.Visibility = 1
			TbExtension_StckP_Part15.Visibility = 1
			TbExtension_StckP_Part16.Visibility = 1
			TbExtension_StckP_Part17.Visibility = 1
			TbExtension_StckP_Part18.Visibility = 1
			TbExtension_StckP_Part19.Visibility = 1
			TbExtension_StckP_Part20.Visibility = 1
			TbExtension_StckP_Part21.Visibility = 1
			TbExtension_StckP_Part22.Visibility = 1
			TbExtension_StckP_Part23.Visibility = 1
			TbExtension_StckP_Part24.Visibility = 1

			TbExtension_StckP_PartData1.Visibility = 1
			TbExtension_StckP_PartData2.Visibility = 1
			TbExtension_StckP_PartData3.Visibility = 1
			TbExtension_StckP_PartData4.Visibility = 1
			TbExtension_StckP_PartData5.Visibility = 1
			TbExtension_StckP_PartData6.Visibility = 1
			TbExtension_StckP_PartData7.Visibility = 1
			TbExtension_StckP_PartData8.Visibility = 1
			TbExtension_StckP_PartData9.Visibility = 1
			TbExtension_StckP_PartData10.Visibility = 1
			TbExtension_StckP_PartData11.Visibility = 1
			' Data panel for component 12, made visible together with the part panel above.
			TbExtension_StckP_PartData12.Visibility = 0
			TbExtension_StckP_PartData13.Visibility = 1
			TbExtension_StckP_PartData14.Visibility = 1
			TbExtension_StckP_PartData15.Visibility = 1
			TbExtension_StckP_PartData16.Visibility = 1
			TbExtension_StckP_PartData17.Visibility = 1
			TbExtension_StckP_PartData18.Visibility = 1
			TbExtension_StckP_PartData19.Visibility = 1
			TbExtension_StckP_PartData20.Visibility = 1
			TbExtension_StckP_PartData21.Visibility = 1
			TbExtension_StckP_PartData22.Visibility = 1
			TbExtension_StckP_PartData23.Visibility = 1
			TbExtension_StckP_PartData24.Visibility = 1
		End If
	End Sub

	''' <summary>
	''' Handler for component 13, built the same way; the shape handlers checked here are the ones
	''' with 13 in their names, so shape choices for other components are not replayed.
	''' </summary>
	Private Sub TbExtension_Part_RB_13_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Part_RB_13.Click
		If TbExtension_Part_RB_13.IsChecked = True Then
			' The header text is a fixed German string; only the number at its end differs between
			' the five handlers.
			TbExtension_GB_Part.Header = "Daten Komponente 13"
			If TbExtension_Type_RBCone13.IsChecked = True Then
				TbExtension_Type_RBCone13_Click(sender, e)

			End If
			If TbExtension_Type_RBCyl13.IsChecked = True Then
				TbExtension_Type_RBCyl13_Click(sender, e)

			End If
			If TbExtension_Type_RBCube13.IsChecked = True Then
				TbExtension_Type_RBCube13_Click(sender, e)

			End If
			If TbExtension_Type_RBSphere13.IsChecked = True Then
				TbExtension_Type_RBSphere13_Click(sender, e)
			End If

			TbExtension_StckP_Part1.Visibility = 1
			TbExtension_StckP_Part2.Visibility = 1
			TbExtension_StckP_Part3.Visibility = 1
			TbExtension_StckP_Part4.Visibility = 1
			TbExtension_StckP_Part5.Visibility = 1
			TbExtension_StckP_Part6.Visibility = 1
			TbExtension_StckP_Part7.Visibility = 1
			TbExtension_StckP_Part8.Visibility = 1
			TbExtension_StckP_Part9.Visibility = 1
			TbExtension_StckP_Part10.Visibility = 1
			TbExtension_StckP_Part11.Visibility = 1
			TbExtension_StckP_Part12.Visibility = 1
			' For component 13 the 0 sits at the thirteenth part panel; the twelve panels before
			' it and the eleven after it receive 1.
			TbExtension_StckP_Part13.Visibility = 0
			TbExtension_StckP_Part14.Visibility = 1
			TbExtension_StckP_Part15.Visibility = 1
			TbExtension_StckP_Part16.Visibility = 1
			TbExtension_StckP_Part17.Visibility = 1
			TbExtension_StckP_Part18.Visibility = 1
			TbExtension_StckP_Part19.Visibility = 1
			TbExtension_StckP_Part20.Visibility = 1
			TbExtension_StckP_Part21.Visibility = 1
			TbExtension_StckP_Part22.Visibility = 1
			TbExtension_StckP_Part23.Visibility = 1
			TbExtension_StckP_Part24.Visibility = 1

			TbExtension_StckP_PartData1.Visibility = 1
			TbExtension_StckP_PartData2.Visibility = 1
			TbExtension_StckP_PartData3.Visibility = 1
			TbExtension_StckP_PartData4.Visibility = 1
			TbExtension_StckP_PartData5.Visibility = 1
			TbExtension_StckP_PartData6.Visibility = 1
			TbExtension_StckP_PartData7.Visibility = 1
			TbExtension_StckP_PartData8.Visibility = 1
			TbExtension_StckP_PartData9.Visibility = 1
			TbExtension_StckP_PartData10.Visibility = 1
			TbExtension_StckP_PartData11.Visibility = 1
			TbExtension_StckP_PartData12.Visibility = 1
			' Keeps the data panel aligned with the part panel made visible above.
			TbExtension_StckP_PartData13.Visibility = 0
			TbExtension_StckP_PartData14.Visibility = 1
			TbExtension_StckP_PartData15.Visibility = 1
			TbExtension_StckP_PartData16.Visibility = 1
			TbExtension_StckP_PartData17.Visibility = 1
			TbExtension_StckP_PartData18.Visibility = 1
			TbExtension_StckP_PartData19.Visibility = 1
			TbExtension_StckP_PartData20.Visibility = 1
			TbExtension_StckP_PartData21.Visibility = 1
			TbExtension_StckP_PartData22.Visibility = 1
			TbExtension_StckP_PartData23.Visibility = 1
			TbExtension_StckP_PartData24.Visibility = 1
		End If
	End Sub

	''' <summary>
	''' Handler for component 14, with the same order of steps: check the button, set the header,
	''' replay the checked shape handler, then assign all 48 panels.
	''' </summary>
	Private Sub TbExtension_Part_RB_14_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Part_RB_14.Click
		If TbExtension_Part_RB_14.IsChecked = True Then
			TbExtension_GB_Part.Header = "Daten Komponente 14"
			If TbExtension_Type_RBCone14.IsChecked = True Then
				TbExtension_Type_RBCone14_Click(sender, e)

			End If
			If TbExtension_Type_RBCyl14.IsChecked = True Then
				TbExtension_Type_RBCyl14_Click(sender, e)

			End If
			If TbExtension_Type_RBCube14.IsChecked = True Then
				TbExtension_Type_RBCube14_Click(sender, e)

			End If
			' The sphere check runs last, so if its handler and an earlier shape handler touch the
			' same control, the sphere handler's value is the one left behind.
			If TbExtension_Type_RBSphere14.IsChecked = True Then
				TbExtension_Type_RBSphere14_Click(sender, e)
			End If

			TbExtension_StckP_Part1.Visibility = 1
			TbExtension_StckP_Part2.Visibility = 1
			TbExtension_StckP_Part3.Visibility = 1
			TbExtension_StckP_Part4.Visibility = 1
			TbExtension_StckP_Part5.Visibility = 1
			TbExtension_StckP_Part6.Visibility = 1
			TbExtension_StckP_Part7.Visibility = 1
			TbExtension_StckP_Part8.Visibility = 1
			TbExtension_StckP_Part9.Visibility = 1
			TbExtension_StckP_Part10.Visibility = 1
			TbExtension_StckP_Part11.Visibility = 1
			TbExtension_StckP_Part12.Visibility = 1
			TbExtension_StckP_Part13.Visibility = 1
			' Component 14 panel set to Visible; each part panel from 1 to 24 is assigned again on
			' every click, so none keeps its previous value.
			TbExtension_StckP_Part14.Visibility = 0
			TbExtension_StckP_Part15.Visibility = 1
			TbExtension_StckP_Part16.Visibility = 1
			TbExtension_StckP_Part17.Visibility = 1
			TbExtension_StckP_Part18.Visibility = 1
			TbExtension_StckP_Part19.Visibility = 1
			TbExtension_StckP_Part20.Visibility = 1
			TbExtension_StckP_Part21.Visibility = 1
			TbExtension_StckP_Part22.Visibility = 1
			TbExtension_StckP_Part23.Visibility = 1
			TbExtension_StckP_Part24.Visibility = 1

			TbExtension_StckP_PartData1.Visibility = 1
			TbExtension_StckP_PartData2.Visibility = 1
			TbExtension_StckP_PartData3.Visibility = 1
			TbExtension_StckP_PartData4.Visibility = 1
			TbExtension_StckP_PartData5.Visibility = 1
			TbExtension_StckP_PartData6.Visibility = 1
			TbExtension_StckP_PartData7.Visibility = 1
			TbExtension_StckP_PartData8.Visibility = 1
			TbExtension_StckP_PartData9.Visibility = 1
			TbExtension_StckP_PartData10.Visibility = 1
			TbExtension_StckP_PartData11.Visibility = 1
			TbExtension_StckP_PartData12.Visibility = 1
			TbExtension_StckP_PartData13.Visibility = 1
			' Data panel for component 14 shown; the other 23 data panels were just set to Hidden.
			TbExtension_StckP_PartData14.Visibility = 0
			TbExtension_StckP_PartData15.Visibility = 1
			TbExtension_StckP_PartData16.Visibility = 1
			TbExtension_StckP_PartData17.Visibility = 1
			TbExtension_StckP_PartData18.Visibility = 1
			TbExtension_StckP_PartData19.Visibility = 1
			TbExtension_StckP_PartData20.Visibility = 1
			TbExtension_StckP_PartData21.Visibility = 1
			TbExtension_StckP_PartData22.Visibility = 1
			TbExtension_StckP_PartData23.Visibility = 1
			TbExtension_StckP_PartData24.Visibility = 1


		End If
	End Sub

	''' <summary>
	''' Handler for component 15, the highest of the five components handled here; its panel lists
	''' still cover all 24 part and data panels, not just 11 through 15.
	''' </summary>
	Private Sub TbExtension_Part_RB_15_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles TbExtension_Part_RB_15.Click
		If TbExtension_Part_RB_15.IsChecked = True Then
			' Replaces whatever header the previous component handler set, since every handler
			' writes the same group box.
			TbExtension_GB_Part.Header = "Daten Komponente 15"
			If TbExtension_Type_RBCone15.IsChecked = True Then
				TbExtension_Type_RBCone15_Click(sender, e)

			End If
			If TbExtension_Type_RBCyl15.IsChecked = True Then
				TbExtension_Type_RBCyl15_Click(sender, e)

			End If
			If TbExtension_Type_RBCube15.IsChecked = True Then
				TbExtension_Type_RBCube15_Click(sender, e)

			End If
			If TbExtension_Type_RBSphere15.IsChecked = True Then
				TbExtension_Type_RBSphere15_Click(sender, e)
			End If

			TbExtension_StckP_Part1.Visibility = 1
			TbExtension_StckP_Part2.Visibility = 1
			TbExtension_StckP_Part3.Visibility = 1
			TbExtension_StckP_Part4.Visibility = 1
			TbExtension_StckP_Part5.Visibility = 1
			TbExtension_StckP_Part6.Visibility = 1
			TbExtension_StckP_Part7.Visibility = 1
			TbExtension_StckP_Part8.Visibility = 1
			TbExtension_StckP_Part9.Visibility = 1
			TbExtension_StckP_Part10.Visibility = 1
			TbExtension_StckP_Part11.Visibility = 1
			TbExtension_StckP_Part12.Visibility = 1
			TbExtension_StckP_Part13.Visibility = 1
			TbExtension_StckP_Part14.Visibility = 1
			' Example: after clicking component 15, panels 1 to 14 and 16 to 24 hold 1 and this
			' one holds 0, so 23 part panels are Hidden.
			TbExtension_StckP_Part15.Visibility = 0
			TbExtension_StckP_Part16.Visibility = 1
			TbExtension_StckP_Part17.Visibility = 1
			TbExtension_StckP_Part18.Visibility = 1
			TbExtension_StckP_Part19.Visibility = 1
			TbExtension_StckP_Part20.Visibility = 1
			TbExtension_StckP_Part21.Visibility = 1
			TbExtension_StckP_Part22.Visibility = 1
			TbExtension_StckP_Part23.Visibility = 1
			TbExtension_StckP_Part24.Visibility = 1

			TbExtension_StckP_PartData1.Visibility = 1
			TbExtension_StckP_PartData2.Visibility = 1
			TbExtension_StckP_PartData3.Visibility = 1
			TbExtension_StckP_PartData4.Visibility = 1
			TbExtension_StckP_PartData5.Visibility = 1
			TbExtension_StckP_PartData6.Visibility = 1
			TbExtension_StckP_PartData7.Visibility = 1
			TbExtension_StckP_PartData8.Visibility = 1
			TbExtension_StckP_PartData9.Visibility = 1
			TbExtension_StckP_PartData10.Visibility = 1
			TbExtension_StckP_PartData11.Visibility = 1
			TbExtension_StckP_PartData12.Visibility = 1
			TbExtension_StckP_PartData13.Visibility = 1
			TbExtension_StckP_PartData14.Visibility = 1
			' Last assignment that matters for component 15; the remaining data panels below are
			' set to Hidden so that only this data panel and its part panel stay visible.
			TbExtension_StckP_PartData15.Visibility = 0
			TbExtension_StckP_PartData16.Visibility = 1
			TbExtension_StckP_PartData17.Visibility = 1
			TbExtension_StckP_PartData18.Visibility = 1
			TbExtension_StckP_PartData19.Visibility = 1
			TbExtension_StckP_PartData20.Visibility = 1
			TbExtension_StckP_PartData21.Visibility = 1
			TbExtension_StckP_PartData22.Visibility = 1
			TbExtension_StckP_PartData23.Visibility = 1
			TbExtension_StckP_PartData24.Visibility = 1


		End If
	End Sub

End Class
