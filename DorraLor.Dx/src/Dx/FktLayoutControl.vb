' Finds and switches the items of DevExpress layout controls.
' GetAllLayoutControlItemsInLayoutControlGroups is the walk most other methods start from: it
' collects LayoutControlItems from groups and, when asked, descends into nested groups and the
' pages of tabbed groups. Its result is then filtered by control type, editor binding, editor name
' or data source property, or handed to the enabled and read-only setters.
' GetAllLayoutControlGroups does the same descent for the groups themselves. All methods are
' shared and keep no state between calls.
Imports DevExpress.XtraLayout
Imports DorraLor.Extensions

Namespace Dx
Public Class FktLayoutControl

    Public Event Createt()

    ''' <summary>
    ''' Starts at each control's Root group and always descends, so items in every nested group and
    ''' tab page are included, in the order of LayoutControls.
    ''' </summary>
    Public Shared Function GetAllLayoutControlItemsInLayoutControls(LayoutControls As IEnumerable(Of LayoutControl)) As List(Of LayoutControlItem)
        Dim Res As New List(Of LayoutControlItem)
        For Each LayC In LayoutControls
            Dim LCIs = GetAllLayoutControlItemsInLayoutControlGroups({LayC.Root}, True)
            Res.AddRange(LCIs)
        Next
        Return Res
    End Function
    ''' <summary>
    ''' Retuns LayoutControlItems for LayoutControlGroups. If Recursive TabPages in LayoutControlGroups
    ''' will be included
    ''' </summary>
    ''' <param name="LayoutControlGroups"></param>
    ''' <param name="InclSubItems"></param>
    ''' <returns></returns>
    Public Shared Function GetAllLayoutControlItemsInLayoutControlGroups(LayoutControlGroups As IEnumerable(Of LayoutControlGroup), InclSubItems As Boolean) As List(Of LayoutControlItem)
        Dim Res As New List(Of LayoutControlItem)
        For Each L In LayoutControlGroups
            ' The walk is depth first in Items order. For example, a group holding item A,
            ' subgroup G with item B, and a tabbed group whose page holds C gives A, B, C when
            ' InclSubItems is True and only A when it is False. Items that are neither
            ' LayoutControlItems, groups nor tabbed groups add nothing, and neither do tab pages
            ' that are not LayoutControlGroups.
            For Each Item As BaseLayoutItem In L.Items
                Dim ItemT As Type = Item.GetType
                Select Case True
                    Case GetType(LayoutControlItem).IsAssignableFrom(ItemT)
                        Dim LCI = CType(Item, LayoutControlItem)
                        Res.Add(LCI)
                    ' Reached only for items that are not LayoutControlItems; with InclSubItems
                    ' False such container items are skipped.
                    Case InclSubItems
                        Select Case True
                            Case GetType(LayoutControlGroup).IsAssignableFrom(ItemT)
                                Dim G = CType(Item, LayoutControlGroup)
                                ' The recursive call passes True, so nesting of any depth is
                                ' followed.
                                Res.AddRange(GetAllLayoutControlItemsInLayoutControlGroups({G}, True))
                            Case GetType(TabbedGroup).IsAssignableFrom(ItemT)
                                Dim TG = CType(Item, TabbedGroup)
                                For Each TP As BaseLayoutItem In TG.TabPages
                                    Select Case True
                                        Case GetType(LayoutControlGroup).IsAssignableFrom(TP.GetType)
                                            Dim G = CType(TP, LayoutControlGroup)
                                            Res.AddRange(GetAllLayoutControlItemsInLayoutControlGroups({G}, True))
                                    End Select
                                Next
                        End Select
                End Select

            Next
        Next

        Return Res
    End Function
    ''' <summary>
    ''' Retuns controls of the desired type in LayoutControlItems
    ''' </summary>
    ''' <typeparam name="T"></typeparam>
    ''' <param name="LayoutControlItems"></param>
    ''' <returns></returns>
    Public Shared Function GetAllControlsInLayoutControlItems(Of T As Control)(LayoutControlItems As IEnumerable(Of LayoutControlItem)) As List(Of T)
        Dim res As New List(Of T)

        Dim tT = GetType(T)

        For Each LCI In LayoutControlItems
            ' Items without a control are skipped, so the result can be shorter than the input.
            If LCI.Control Is Nothing Then Continue For

            ' Derived types count too, so T = Control returns every control. This check also makes
            ' the implicit conversion to T at the Add succeed.
            If tT.IsAssignableFrom(LCI.Control.GetType) Then
                res.Add(LCI.Control)
            End If
        Next
        Return res
    End Function
    ''' <summary>
    ''' Retuns LayoutControlItems with defined type of the Control.
    ''' If Recursive TabPages will be included
    ''' </summary> 
    ''' <typeparam name="T"></typeparam>
    ''' <param name="LayoutControlGroups"></param>
    ''' <param name="InclSubItems"></param>
    ''' <returns></returns>
    Public Shared Function GetAllLayoutControlItemsWithControlType(Of T As Control)(LayoutControlGroups As IEnumerable(Of LayoutControlGroup), InclSubItems As Boolean) As List(Of LayoutControlItem)
        ' Uses the same walk as the group item search, then keeps the layout item, not its
        ' control, when the control is a T or derives from it. Items without a control are
        ' dropped.
        Dim Res = GetAllLayoutControlItemsInLayoutControlGroups(LayoutControlGroups, InclSubItems)

        Dim Res2 As New List(Of LayoutControlItem)
        Dim ControlT As Type
        ControlT = GetType(T)
        For Each LCI In Res
            If LCI.Control Is Nothing Then Continue For
            If ControlT.IsAssignableFrom(LCI.Control.GetType) Then
                Res2.Add(LCI)
            End If
        Next

        Return Res2
    End Function
    Public Shared Function GetAllBaseEditsInLayoutControlGroup(LayoutControlGroup As LayoutControlGroup, InclSubItems As Boolean) As List(Of DevExpress.XtraEditors.BaseEdit)
        ' Wraps the single group in an array so that the plural overload does the work.
        Return GetAllBaseEditsInLayoutControlGroups({LayoutControlGroup}, InclSubItems)
    End Function
    ''' <summary>
    ''' Gibt alle Controls vom Type BaseEdit in den angegeben LayoutControlGroups zurück. 
    ''' </summary>
    ''' <param name="LayoutControlGroups">LayoutControlGroups</param>
    ''' <param name="InclSubItems">Enthält auch Controls in TabPages und Subgruppen</param>
    ''' <returns></returns>
    Public Shared Function GetAllBaseEditsInLayoutControlGroups(LayoutControlGroups As IEnumerable(Of LayoutControlGroup), InclSubItems As Boolean) As List(Of DevExpress.XtraEditors.BaseEdit)
        Dim LCIs = GetAllLayoutControlItemsInLayoutControlGroups(LayoutControlGroups, InclSubItems)

        Return GetAllControlsInLayoutControlItems(Of DevExpress.XtraEditors.BaseEdit)(LCIs.ToArray)
    End Function
    Public Shared Function GetAllBaseEditsInLayoutControlGroupsMitBoundedFields(LayoutControlGroups As IEnumerable(Of LayoutControlGroup), Fields As IEnumerable(Of String), InclSubItems As Boolean) As List(Of DevExpress.XtraEditors.BaseEdit)
        Dim LCIs = GetAllLayoutControlItemsInLayoutControlGroups(LayoutControlGroups, InclSubItems)

        Dim BE_With_BoundedFields = GetAllControlsInLayoutControlItems(Of DevExpress.XtraEditors.BaseEdit)(LCIs.ToArray)

        Dim Res As New List(Of DevExpress.XtraEditors.BaseEdit)
        For Each BE In BE_With_BoundedFields
            ' An editor is added once, as soon as any of its DataBindings binds a field listed in
            ' Fields. Exit For stops checking its remaining bindings, so the editor is not added
            ' twice. Editors with no bindings are never included.
            For Each B As System.Windows.Forms.Binding In BE.DataBindings
                If Fields.Contains(B.BindingMemberInfo.BindingField, StringComparison.OrdinalIgnoreCase) Then
                    Res.Add(BE)
                    Exit For
                End If
            Next
        Next


        Return Res
    End Function
    Public Shared Function GetAllBaseEditsInLayoutControlGroupsMitNamen(LayoutControlGroups As IEnumerable(Of LayoutControlGroup), Names As IEnumerable(Of String), InclSubItems As Boolean) As List(Of DevExpress.XtraEditors.BaseEdit)
        Dim LCIs = GetAllLayoutControlItemsInLayoutControlGroups(LayoutControlGroups, InclSubItems)

        Dim BE_MitNamen = GetAllControlsInLayoutControlItems(Of DevExpress.XtraEditors.BaseEdit)(LCIs.ToArray)

        Dim Res As New List(Of DevExpress.XtraEditors.BaseEdit)
        For Each BE In BE_MitNamen
            ' Matches the editor's Name against Names, passing OrdinalIgnoreCase to the Contains
            ' extension. The result follows the order of the layout walk, not the order of Names.
            If Names.Contains(BE.Name, StringComparison.OrdinalIgnoreCase) Then
                Res.Add(BE)
            End If
        Next



        Return Res
    End Function
    ''' <summary>
    ''' True maps to Always and False to Never; no other LayoutVisibility value is produced.
    ''' </summary>
    Public Shared Function Hole_Visibility_for_Bool(Visible As Boolean) As DevExpress.XtraLayout.Utils.LayoutVisibility
        If Visible = True Then
            Return DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        Else
            Return DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        End If
    End Function
    ''' <summary>
    ''' Setzt Visiblity für Items 
    ''' </summary>
    ''' <param name="Wie">Visiblity</param>
    ''' <param name="Items">LayoutControlItems, Gruppen etc</param>
    Public Shared Sub Visiblen(Wie As Boolean, ParamArray Items() As BaseLayoutItem)

        ' The visibility is computed once and applied to every item given, groups included. A call
        ' with no items changes nothing.
        Dim vis = Hole_Visibility_for_Bool(Wie)

        For Each Item In Items
            Item.Visibility = vis
        Next
    End Sub

    ''' <summary>
    ''' Setzt Misc.Enabled für die LayoutControlGroup und für deren Item-Member.(Item in LayoutControlGroup.Items)
    ''' </summary>
    ''' <param name="Wie">Enabled</param>
    ''' <param name="Items">LayoutControlGroups</param>
    ''' <param name="MitHeaderButtons">Setzt auch Enabled CustomHeaderButtons für LayoutControlGroups</param>
    Public Shared Sub Enablen_LCGs(Wie As Boolean, Items() As DevExpress.XtraLayout.LayoutControlGroup, MitHeaderButtons As Boolean)
        For Each Item In Items
            Item.Enabled = Wie
            ' Header buttons keep their state unless MitHeaderButtons is True, while the group's
            ' Enabled is set either way.
            If MitHeaderButtons = True Then
                For Each B As DevExpress.XtraEditors.ButtonPanel.BaseButton In Item.CustomHeaderButtons
                    B.Enabled = Wie
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Setzt Enabled für einen oder mehrere LayoutControlItems 
    ''' </summary>
    ''' <param name="Wie">Enabled</param>
    ''' <param name="Items">LayoutControlItems</param>
    Public Shared Sub Enablen_LCIs(Wie As Boolean, ParamArray Items() As LayoutControlItem)
        For Each LCI In Items
            ' Each item must carry a Control here, since it is used without a check. The layout
            ' item's own Enabled is not touched.
            LCI.Control.Enabled = Wie
        Next
    End Sub
    Public Shared Sub ReadOnly_LCIs(Wie As Boolean, Items As IEnumerable(Of LayoutControlItem))
        For Each LCI In Items
            If LCI.Control IsNot Nothing Then
                ' Reflection looks up a public property called ReadOnly on the control's runtime
                ' type, so any control class offering one is handled without a type test. For
                ' example, Wie True sets ReadOnly to True where the property exists and otherwise
                ' sets Enabled to False.
                Dim P = LCI.Control.GetType.GetProperty("ReadOnly")
                If P Is Nothing Then
                    'Dieser macht nicht wirklich ein ReadOnly, er macht es nur unzugänglich, d.h., man kann es 
                    'nicht verändern, indem man die Tabulatortaste drückt oder indem man mit der Maus klickt.
                    LCI.Control.Enabled = Not Wie
                Else
                    P.SetValue(LCI.Control, Wie, Nothing)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Setzt für die LayoutControlItems die ReadonlyProperty, falls vorhanden Sonst wird der Enabled-Status invers gesetzt
    ''' </summary>
    ''' <param name="Wie">ReadOnly</param>
    ''' <param name="Items">LayoutControlGroups</param>
    ''' <param name="InclSubItems">Subitems der LayoutControlGroups</param>
    Public Shared Sub ReadOnly_LCGs(Wie As Boolean, Items As IEnumerable(Of LayoutControlGroup), InclSubItems As Boolean)
        ' Collects the items with the same walk as the item search, then applies the
        ' ReadOnly-or-disable rule to each one. The groups themselves are not changed.
        Dim LCIs = GetAllLayoutControlItemsInLayoutControlGroups(Items, InclSubItems)
        ReadOnly_LCIs(Wie, LCIs.ToArray)

    End Sub
    Public Shared Function SetSize0ToSizeMin(Lac As LayoutControl) As List(Of BaseLayoutItem)
        Dim res As New List(Of BaseLayoutItem)
        For Each Item As BaseLayoutItem In Lac.Items
            ' Only items whose size is exactly 0 by 0 are changed. Each gets its MinSize and is
            ' returned, so the caller knows which items were adjusted.
            If Item.Size.Equals(Size.Empty) Then
                Item.Size = Item.MinSize
                res.Add(Item)
            End If
        Next
        Return res
    End Function
    ''' <summary>
    ''' Holt alle LayoutControlGroups und wenn vorhanden TabbedGroups mit den entsprechenden pages. 
    ''' </summary>
    ''' <param name="LayoutControlGroups">UnterGroups</param>
    ''' <returns></returns>
    Public Shared Function GetAllLayoutControlGroups(
        LayoutControlGroups As IEnumerable(Of LayoutControlGroup),
        InclSubItems As Boolean,
        InclAngegebeneGroups As Boolean
        ) As List(Of LayoutControlGroup)
        Dim Res As New List(Of LayoutControlGroup)

        For Each G As LayoutControlGroup In LayoutControlGroups
            ' The Contains check only stops a given group from appearing twice in this call's own
            ' list. Groups added by the recursive call below are not checked against it.
            If InclAngegebeneGroups Then
                If Res.Contains(G) = False Then
                    Res.Add(G)
                End If
            End If
            ' Collects the direct subgroups and LayoutControlGroup tab pages of G, then recurses
            ' with both flags True, so every nested group follows its parent. For example, G
            ' holding subgroup S and a tabbed group with page P yields G, S, P when both flags are
            ' True, and S, P when InclAngegebeneGroups is False.
            If InclSubItems Then
                Dim Items As New List(Of LayoutControlGroup)
                For Each Item As BaseLayoutItem In G.Items
                    Dim ItemT As Type = Item.GetType
                    Select Case True
                        Case GetType(LayoutControlGroup).IsAssignableFrom(ItemT)
                            ' Item is added without a cast; the type test above ensures the
                            ' conversion to LayoutControlGroup holds.
                            Items.Add(Item)
                        Case GetType(TabbedGroup).IsAssignableFrom(ItemT)
                            Dim TG = CType(Item, TabbedGroup)
                            For Each TP As BaseLayoutItem In TG.TabPages
                                Select Case True
                                    Case GetType(LayoutControlGroup).IsAssignableFrom(TP.GetType)
                                        Items.Add(TP)
                                End Select
                            Next
                    End Select

                Next

                Res.AddRange(GetAllLayoutControlGroups(Items, True, True))
            End If
        Next

        Return Res
    End Function
    Public Shared Function GetAllLayoutControlItemsInLayoutControlGroupsWithValidControlName(Of tDataSource)(LayoutControlGroups As IEnumerable(Of LayoutControlGroup), InclSubItems As Boolean) As List(Of LayoutControlItem)
        ' Resolves the generic argument to a Type and defers to the overload below.
        Dim T = GetType(tDataSource)
        Return GetAllLayoutControlItemsInLayoutControlGroupsWithValidControlName(T, LayoutControlGroups, InclSubItems)
    End Function

    ''' <summary>
    ''' Liefert alle LayoutControlItems zurück, deren Control a) Name gesetzt ist und b) in DataSourceType vorhanden ist (als ComponentModeProperty)
    ''' </summary>
    Public Shared Function GetAllLayoutControlItemsInLayoutControlGroupsWithValidControlName(DataSourceType As Type, LayoutControlGroups As IEnumerable(Of LayoutControlGroup), InclSubItems As Boolean) As List(Of LayoutControlItem)
        Dim LCIs = GetAllLayoutControlItemsInLayoutControlGroups(LayoutControlGroups, InclSubItems)

        ' Property descriptors are read from the type, not from an instance, so only properties
        ' declared on or inherited by DataSourceType are known.
        Dim Props = ComponentModel.TypeDescriptor.GetProperties(DataSourceType)

        Dim Res As New List(Of LayoutControlItem)
        For Each LCI In LCIs
            ' pn is Nothing when the item has no control. VB treats Nothing as equal to the empty
            ' string, so items without a control and items with an unnamed control both fail the
            ' test below.
            Dim pn = LCI.Control?.Name
            If pn <> "" Then
                ' The collection's name lookup is case-sensitive, so a control named customerName
                ' matches only a property spelled exactly customerName.
                If Props(pn) IsNot Nothing Then
                    Res.Add(LCI)
                End If
            End If
        Next
        Return Res
    End Function
 
End Class
End Namespace
