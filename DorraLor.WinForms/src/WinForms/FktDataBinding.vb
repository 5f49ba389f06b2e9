' Finds bindable controls and their caption labels, picks a standard bound property for each
' control type, and creates bindings named after the control. Bind_Control_To_DataSource_LautName
' gets a BindingInfo from GetStandardBindingInfoForComponent and passes the control's Name as the
' data member to Bind_Object_To_DataSource. That method replaces existing bindings for the
' property and raises GlobalEvents before and after so handlers can change the arguments. It then
' sets Enabled according to whether a binding was made.
Imports System.Runtime.CompilerServices
Imports DorraLor.Extensions
Imports DorraLor.En
Imports DorraLor.WinForms.Helpers

Namespace WinForms
	Public Class FktDataBinding


		Public Class ControlAndLabelList
			Inherits List(Of ControlAndLabel)

			''' <summary>
			''' Returns the controls in list order, without their labels.
			''' </summary>
			Public Function GetControls() As List(Of Control)
				Dim Lst As New List(Of Control)
				For Each S In Me
					Lst.Add(S.Control)
				Next
				Return Lst
			End Function
		End Class
		Public Class ControlAndLabel
			Public Property Control As Control
			Public Property Label As Label
			Public Sub New()
			End Sub
			Public Sub New(Control As Control)
				Me.Control = Control
			End Sub
		End Class

		Public Shared Function GetAllBindableControlAndLabelsInContainerControl(ContainerControl As Control, AuchSubControls As Boolean, Optional ControlTypesToFind As IEnumerable(Of Type) = Nothing) As ControlAndLabelList
			Dim Lst As New ControlAndLabelList
			' Each direct child goes separately to the multi-control overload, so only children
			' are matched, never the container itself.
			For Each S As Control In ContainerControl.Controls
				Lst.AddRange(GetAllBindableControlAndLabelsInContainerControls({S}, AuchSubControls, ControlTypesToFind))
			Next
			Return Lst
		End Function
		Public Shared Function GetAllBindableControlAndLabelsInContainerControls(ContainerControlLst As IEnumerable(Of Control), AuchSubControls As Boolean, Optional ControlTypesToFind As IEnumerable(Of Type) = Nothing) As ControlAndLabelList
			If ControlTypesToFind Is Nothing Then
				' By default the types come from GlobalSettings.BindableControlTypes. Contains on
				' GetType requires an exact type, so subclasses are found only if listed.
				ControlTypesToFind = GlobalSettings.BindableControlTypes.Values
			End If
			Dim Types_To_Find As New List(Of Type)(ControlTypesToFind)

			Dim Lst As New ControlAndLabelList
			For Each S In ContainerControlLst
				Dim T As Type = S.GetType
				' A matching control is not searched further; only non-matching controls are
				' descended into, and only when AuchSubControls is set.
				If Types_To_Find.Contains(T) Then
					Dim C As New ControlAndLabel(S)
					Lst.Add(C)
					' The label may be Nothing when no sibling label sits to the left.
					C.Label = FindLabelForControl(S)
				Else
					If AuchSubControls Then
						Dim L2 As ControlAndLabelList = GetAllBindableControlAndLabelsInContainerControl(S, True, ControlTypesToFind)
						Lst.AddRange(L2)
					End If
				End If
			Next

			Return Lst
		End Function

		Public Shared Function FindLabelForControl(Control As Control) As Label
			' The first sibling label in Controls order wins if its middle-left point lies
			' vertically between the control's Top and Bottom and less than 20 pixels to its left.
			' Example: with a control at Left 100, Top 50, Bottom 70, a label point at (85,60)
			' qualifies, but (75,60) is too far left.
			Dim MaxDistance As Integer = 20

			Dim Parent As Control = Control.Parent
			For Each S As Control In Parent.Controls
				Dim TmpLabel As Label = TryCast(S, Label)
				If TmpLabel IsNot Nothing Then
					Dim V As Point = S.Bounds.GetPosition(En.ContentAlignment.MiddleLeft)
					If FktZahlen.Zahl_Ist_Zwischen_Von_Bis(V.Y, Control.Top, Control.Bottom, False, False) Then
						If V.X < Control.Left Then
							If V.X > Control.Left - MaxDistance Then
								Return TmpLabel
							End If
						End If
					End If
				End If
			Next
			Return Nothing
		End Function

		Public Shared Function GetStandardBindingInfoForComponent(BindableComponent As IBindableComponent) As BindingInfo

			Dim ControlType As Type = BindableComponent.GetType

			' Cases are tested in order and include derived types. For NumericUpDown and TextBox,
			' the Tag text serves as the format string. Other types give Nothing, which callers
			' treat as not bindable.
			Select Case True
				Case GetType(Windows.Forms.CheckBox).IsAssignableFrom(ControlType)
					Return New BindingInfo("Checked", DataSourceUpdateMode.OnPropertyChanged)

				Case GetType(NumericUpDown).IsAssignableFrom(ControlType)
					Dim NumCon As NumericUpDown = CType(BindableComponent, NumericUpDown)
					Return New BindingInfo("Value", DataSourceUpdateMode.OnValidation, CStr(NumCon.Tag))

				Case GetType(TextBox).IsAssignableFrom(ControlType)
					Dim TxtCon As TextBox = CType(BindableComponent, TextBox)
					Return New BindingInfo("Text", DataSourceUpdateMode.OnValidation, CStr(TxtCon.Tag))

				Case GetType(ComboBox).IsAssignableFrom(ControlType)
					Return New BindingInfo("SelectedValue", DataSourceUpdateMode.OnPropertyChanged)

				Case GetType(Label).IsAssignableFrom(ControlType)
					Return New BindingInfo("Text", Windows.Forms.DataSourceUpdateMode.Never)

				Case Else
					Return Nothing
			End Select
		End Function

		Public Shared Function Bind_Controls_To_DataSource_LautName(Controls As IEnumerable(Of Control), DataSource As Object) As List(Of Binding)
			Dim Lst As New List(Of Windows.Forms.Binding)
			' Controls with no standard binding are left out, so the result can be shorter than
			' the input.
			For Each S In Controls
				Dim B As Binding = Bind_Control_To_DataSource_LautName(S, DataSource)
				If B IsNot Nothing Then
					Lst.Add(B)
				End If
			Next
			Return Lst
		End Function

		Public Shared Function Bind_Control_To_DataSource_LautName(Control As Control, DataSource As Object) As Binding
			Dim BInfo As BindingInfo = GetStandardBindingInfoForComponent(Control)
			If BInfo Is Nothing Then
				Return Nothing
			End If

			' The control's Name is the data member, so a TextBox named Amount binds its Text to
			' the data source's Amount member.
			Return Bind_Object_To_DataSource(Control, BInfo.PropertyName, DataSource, Control.Name, BInfo.DataSourceUpdateMode, BInfo.FormatString)
		End Function

		Public Shared Function Bind_Object_To_DataSource(BindableComponent As IBindableComponent, PropertyName As String, DataSource As Object, DataMember As String, DataSourceUpdateMode As Windows.Forms.DataSourceUpdateMode, FormatString As String) As System.Windows.Forms.Binding
			Dim Res As System.Windows.Forms.Binding = Nothing

			' Old bindings for the property are removed even when DataSource is Nothing, so
			' passing Nothing unbinds the property and disables the component.
			Remove_Bindings_fuer_PropertyName(BindableComponent, PropertyName)
			If DataSource IsNot Nothing Then
				Dim Ev As New GlobalEvents.BindComponentToDataSourceEventArgs(En.Wann._1_Vor, BindableComponent, PropertyName, DataSource, DataMember, DataSourceUpdateMode, FormatString)
				' Before handlers can change the property name, data source, member, update modes
				' and format string. The Binding is built from the event args, not the parameters;
				' the after event receives the created Binding.
				GlobalEvents.OnBindComponentToDataSource(Nothing, Ev)

				Dim B As New System.Windows.Forms.Binding(Ev.PropertyName, Ev.DataSource, Ev.DataMember)
				B.ControlUpdateMode = Ev.ControlUpdateMode
				B.DataSourceUpdateMode = Ev.DataSourceUpdateMode

				BindableComponent.DataBindings.Add(B)

				' Formatting is switched on only for a non-empty format string.
				If Ev.FormatString <> "" Then
					B.FormatString = Ev.FormatString
					B.FormattingEnabled = True
				End If

				Ev.Binding = B
				Ev.Wann = En.Wann._2_Nach

				GlobalEvents.OnBindComponentToDataSource(Nothing, Ev)

				Res = B
			End If

			'Ein solches Control wird erst als Letztes Enabled. Das ist sehr wichtig, beispielsweise bei Combobox-Werten, welche per Enable gesetzt werden
			Dim Prop As Reflection.PropertyInfo = BindableComponent.GetType.GetProperty("Enabled")
			' Enabled is set through reflection, so any component with an Enabled property is
			' covered.
			If Prop IsNot Nothing Then
				Prop.SetValue(BindableComponent, Res IsNot Nothing)
			End If

			Return Res
		End Function

		Public Shared Sub Remove_Bindings_fuer_PropertyName(BindableComponent As IBindableComponent, PropertyName As String)
			With BindableComponent.DataBindings
				' Looping backwards keeps RemoveAt from shifting indices that have not been
				' visited yet.
				For X As Integer = .Count - 1 To 0 Step -1
					If .Item(X).PropertyName = PropertyName Then
						.RemoveAt(X)
					End If
				Next
			End With
		End Sub
		Public Shared Function Get_Bindings_fuer_PropertyName(BindableComponent As IBindableComponent, PropertyName As String) As List(Of Binding)
			Dim Res As New List(Of Windows.Forms.Binding)
			With BindableComponent.DataBindings
				' The backward loop returns the matches in reverse DataBindings order.
				For X As Integer = .Count - 1 To 0 Step -1
					If .Item(X).PropertyName = PropertyName Then
						Res.Add(.Item(X))
					End If
				Next
			End With
			Return Res
		End Function

		Public Shared Function CheckXpoDatamemberToBind(ObjToBind As Object, ByRef DataMember As String) As String
			' If DataMember names a property whose type passes IsXPBaseObject, "!" is appended.
			' Otherwise DataMember comes back unchanged, as it does when ObjToBind is Nothing or
			' has no such property. The ByRef argument itself is not modified.
			Dim P As Reflection.PropertyInfo = ObjToBind?.GetType()?.GetProperty(DataMember)
			If P IsNot Nothing Then
				If P.PropertyType.IsXPBaseObject Then
					Return DataMember & "!"
				End If
			End If
			Return DataMember
		End Function

	End Class
End Namespace
