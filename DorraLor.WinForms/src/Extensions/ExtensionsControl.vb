' Extension helpers for Windows Forms controls. They detect whether a control runs in the designer
' and walk up the parent chain to find a type or an interface. They also filter or search
' collections by type, name or data binding, and pair controls with the public properties of a
' data source type whose names they share. Parent searches either hand off to FktControls or
' follow Parent links upward. Searches return the first match they meet, or Nothing.
Imports System.ComponentModel
Imports System.Reflection
Imports DorraLor.WinForms

Namespace Extensions
    Public Module ExtensionsControl

        <System.Runtime.CompilerServices.Extension()>
        Public Function IsDesignerHosted(Control As Control) As Boolean

            ' Checked first because it is a global setting that needs no control. This also covers
            ' code that runs before the control has a Site.
            If LicenseManager.UsageMode = LicenseUsageMode.Designtime Then
                Return True
            End If

            Dim ctrl = Control

            ' Walks up through the parents because a control nested inside a designed container
            ' may have no Site of its own. Any ancestor that is sited in design mode makes the
            ' result True.
            While ctrl IsNot Nothing
                If (ctrl.Site IsNot Nothing AndAlso ctrl.Site.DesignMode) Then
                    Return True
                End If
                ctrl = ctrl.Parent
            End While

            Return False

        End Function

        ''' <summary>
        ''' ist this control in list of parent controls
        ''' </summary>
        ''' <param name="Control"></param>
        ''' <param name="Parent"></param>
        ''' <returns></returns>
        <System.Runtime.CompilerServices.Extension()>
        Public Function IsInParent(Control As Control, Parent As Control) As Boolean
            Return FktControls.ControlIsInParent(Control, Parent)
        End Function

        <System.Runtime.CompilerServices.Extension()>
        Public Function FindParentOfType(Of T As Control)(Control As Control) As T
            Return FktControls.FindParentOfType(Of T)(Control)
        End Function

        <System.Runtime.CompilerServices.Extension()>
        Public Function GetControlsMitTyp(Of T)(Controls As IEnumerable) As List(Of T)

            Dim Lst As List(Of T) = New List(Of T)
            Dim ITyp As Type = GetType(T)

            ' Items arrive as Object and are kept when their runtime type is T or derives from it.
            ' For example, with T = Control a Button is kept and a plain Component is not. A
            ' Nothing item throws on GetType.
            For Each C In Controls
                If ITyp.IsAssignableFrom(C.GetType) Then
                    Lst.Add(C)
                End If
            Next

            Return Lst
        End Function

        <System.Runtime.CompilerServices.Extension()>
        Public Function FindByName(Controls As Control.ControlCollection, Name As String, Optional ComparisonType As StringComparison = StringComparison.OrdinalIgnoreCase) As Control

            For Each C As Control In Controls
                ' Only direct children are searched, and the first match in collection order is
                ' returned. With the default OrdinalIgnoreCase, the name "btnOk" matches a control
                ' named "BTNOK".
                If String.Equals(C.Name, Name, ComparisonType) Then
                    Return C
                End If
            Next

            Return Nothing
        End Function

        ''' <summary>
        ''' find control with Binding on BindingMember=...
        ''' </summary>
        ''' <param name="Controls"></param>
        ''' <param name="BindingMember"></param>
        ''' <param name="PropertyName"></param>
        ''' <param name="SeachChildren"></param>
        ''' <returns></returns>
        <System.Runtime.CompilerServices.Extension()>
        Public Function FindByBinding(Controls As Control.ControlCollection, BindingMember As String, Optional ByVal PropertyName As String = "EditValue", Optional SeachChildren As Boolean = True) As Control

            For Each C As Control In Controls

                ' Only the binding for PropertyName is looked at, which is EditValue unless given.
                ' A control bound through another property is not matched here, though its
                ' children may be.
                Dim B = C.DataBindings.FindBindingForPropertyName(PropertyName)

                If Not B Is Nothing Then
                    If B.BindingMemberInfo.BindingMember = BindingMember Then
                        Return C
                    End If
                End If

                ' Depth-first: a control is tested before its children, and its children are
                ' searched before the next sibling. The first hit in that order wins.
                If SeachChildren Then
                    Dim gefundenesControl = FindByBinding(C.Controls, BindingMember, PropertyName, True)
                    If Not gefundenesControl Is Nothing Then
                        Return gefundenesControl
                    End If

                End If

            Next

            Return Nothing
        End Function

        ''' <summary>
        '''  Returns the first Parent in the Chain which Inherits from First of T and casts it into T
        ''' </summary>
        ''' <typeparam name="tInterface"></typeparam>
        ''' <param name="C">The Control</param>
        ''' <param name="AuchSelbstMoeglich">Ob Selbst auch als der gewünscht Parent möglich ist</param>
        ''' <returns></returns>
        <System.Runtime.CompilerServices.Extension()>
        Public Function FindParentWithInterface(Of tInterface)(ByVal C As Control, Optional AuchSelbstMoeglich As Boolean = False) As tInterface

            ' Muss es so geschreiben werden, da der Setter in Property Parent Internal die Kontrole neu im Container hinzufügt und so das Dispose ausgelöst wird - Solange die Kontrolle nicht bereits disposed ist, ist hier die Suche deswegen nicht möglich
            Dim bindingFlags = System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance
            ' If this non-public property is not found, info is Nothing and every step below falls
            ' back to the public Parent.
            Dim info = GetType(Control).GetProperty("ParentInternal", bindingFlags)

            Dim CurrentControl As Control = C
            ' When AuchSelbstMoeglich is False the search starts at the parent, so C itself is
            ' never returned. When it is True, C is returned if its own type qualifies.
            If Not AuchSelbstMoeglich Then
                CurrentControl = If(info Is Nothing, CurrentControl.Parent, info.GetValue(CurrentControl))
            End If

            ' The loop stops at the first control whose runtime type passes
            ' ExtensionsType.HasInterface, or when the chain runs out at Nothing.
            While (Not CurrentControl Is Nothing) AndAlso (Not ExtensionsType.HasInterface(Of tInterface)(CurrentControl.GetType))
                CurrentControl = If(info Is Nothing, CurrentControl.Parent, info.GetValue(CurrentControl))
            End While

            ' Going through CObj lets the Control convert to the interface type. When nothing
            ' matched, CurrentControl is Nothing and Nothing is returned.
            Return CType(CObj(CurrentControl), tInterface)

        End Function

        <System.Runtime.CompilerServices.Extension()>
        Public Function FindFormOfT(Of T As {Form})(C As Control) As T
            ' TryCast gives Nothing both when the control has no form and when its form is not a
            ' T.
            Return TryCast(C.FindForm, T)
        End Function

        <System.Runtime.CompilerServices.Extension()>
        Public Function GetBindableControlsForPropertiesFromDataSource(Of tDataSource)(ControlLst As IEnumerable(Of Control)) As DorraLor.WinForms.Helpers.PropertyInfoControlList

            Dim Typ As Type = GetType(tDataSource)
            Dim pis = Typ.GetProperties(BindingFlags.Instance Or BindingFlags.Public)
            ' Each control is paired with the public instance property whose name equals its Name.
            ' For example, a TextBox named "City" maps to a property City of tDataSource.
            Dim props = pis.ToSortedDictionary(Function(x) x.Name)

            Dim ControlsForProperties = New DorraLor.WinForms.Helpers.PropertyInfoControlList

            For Each C As Control In ControlLst
                ' Controls whose Name matches no such property are skipped rather than reported.
                If props.ContainsKey(C.Name) Then
                    ControlsForProperties.Add(props(C.Name), C)
                End If
            Next

            Return ControlsForProperties

        End Function

    End Module
End Namespace
