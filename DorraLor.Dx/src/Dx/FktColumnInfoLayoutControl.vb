' Builds DevExpress layout editors from a type's column metadata and reapplies that metadata to
' editors already placed in a layout. The public overloads resolve TypeColumnInfos for a row type
' through GlobalInfos. The create worker first builds nested layout groups from the type's group
' tree. It then reuses editors in the target group whose Name matches a field, or creates new
' editors and layout items and puts each into its named group or among the hidden items. Both the
' create path and the assign path pass every layout item through
' AssignColumnInfoToLayoutControlItem, which sets label, tooltip and text visibility and then the
' editor. The shared name prefixes matter between calls, because editors are found again by name.
Imports System.ComponentModel.DataAnnotations
Imports DevExpress.Data.Browsing
Imports DevExpress.Utils.DragDrop
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraLayout
Imports DorraLor.Attr.Daten
Imports DorraLor.Dx.FktColumnInfoTree
Imports DorraLor.Helpers
Imports DorraLor.StdErr

Namespace Dx
    Public Class FktColumnInfoLayoutControl

        ''' <summary>
        ''' Prefix put in front of the field name when naming created editors, and tried first when
        ''' matching existing editors; empty means editor names equal field names.
        ''' </summary>
        Public Shared Property EditorNamePrafix As String = ""
        ''' <summary>
        ''' Prefix for names of created layout items, e.g. "LciPrice" for field Price; it is only
        ''' used when creating, since existing items are found through their control.
        ''' </summary>
        Public Shared Property LayoutControlItemNamePrafix As String = "Lci"

#Region "Create Controls in LayoutControlGroup"

        ''' <summary>
        ''' Mit TypeColumnInfos
        ''' </summary>
        Public Shared Function CreateControlsForTypeInLayoutControlGroup(Of tRow)(ByVal LayoutControlGroupControlsErzeugen As LayoutControlGroup, Optional ByVal ColumnNamesUse As IEnumerable(Of String) = Nothing, Optional ByVal ColumnNamesNotUse As IEnumerable(Of String) = Nothing, Optional ByVal AssignOptionsLayoutItem As AssignOptionsLayoutItem = Nothing) As ColumnInfoBaseEditLst
            ' Converts the generic row type to a Type and delegates, so all overloads end in the
            ' same worker.
            Return CreateControlsForTypeInLayoutControlGroup(LayoutControlGroupControlsErzeugen, GetType(tRow), ColumnNamesUse, ColumnNamesNotUse, AssignOptionsLayoutItem)
        End Function

        ''' <summary>
        ''' Mit TypeColumnInfos
        ''' </summary>
        Public Shared Function CreateControlsForTypeInLayoutControlGroup(ByVal LayoutControlGroupControlsErzeugen As LayoutControlGroup, ByVal TypeOfRow As Type, Optional ByVal ColumnNamesUse As IEnumerable(Of String) = Nothing, Optional ByVal ColumnNamesNotUse As IEnumerable(Of String) = Nothing, Optional ByVal AssignOptionsLayoutItem As AssignOptionsLayoutItem = Nothing) As ColumnInfoBaseEditLst
            ' Column metadata comes from the global per-type registry, so every caller for the
            ' same row type works from the same TypeColumnInfos.
            Dim TypeColumnInfos As TypeColumnInfos = GlobalInfos.TypeColumnInfos.GetItemForType(TypeOfRow)
            Return CreateControlsForTypeInLayoutControlGroup(TypeColumnInfos, LayoutControlGroupControlsErzeugen, ColumnNamesUse, ColumnNamesNotUse, AssignOptionsLayoutItem)
        End Function

        ''' <summary>
        ''' Runs the full create process once per group with the same filters and concatenates the
        ''' results; each group gets its own copy of the declared sub-groups, and each call has its
        ''' own BeginUpdate/EndUpdate pair.
        ''' </summary>
        Public Shared Function CreateControlsForTypeInLayoutControlGroups(ByVal TypeColumnInfos As TypeColumnInfos, ByVal LayoutControlGroupsControlsErzeugen As IEnumerable(Of LayoutControlGroup), Optional ByVal ColumnNamesUse As IEnumerable(Of String) = Nothing, Optional ByVal ColumnNamesNotUse As IEnumerable(Of String) = Nothing, Optional ByVal AssignOptionsLayoutItem As AssignOptionsLayoutItem = Nothing) As ColumnInfoBaseEditLst
            Dim res As New ColumnInfoBaseEditLst
            For Each Item As LayoutControlGroup In LayoutControlGroupsControlsErzeugen
                res.AddRange(CreateControlsForTypeInLayoutControlGroup(TypeColumnInfos, Item, ColumnNamesUse, ColumnNamesNotUse, AssignOptionsLayoutItem))
            Next
            Return res
        End Function

        Public Shared Function CreateControlsForTypeInLayoutControlGroup(ByVal TypeColumnInfos As TypeColumnInfos, ByVal LayoutControlGroupControlsErzeugen As LayoutControlGroup, Optional ByVal ColumnNamesUse As IEnumerable(Of String) = Nothing, Optional ByVal ColumnNamesNotUse As IEnumerable(Of String) = Nothing, Optional ByVal AssignOptionsLayoutItem As AssignOptionsLayoutItem = Nothing) As ColumnInfoBaseEditLst
            ' The group must already belong to a layout control, because its Owner is used here
            ' and again inside the worker.
            With LayoutControlGroupControlsErzeugen.Owner
                ' Layout updates are suspended while items and groups are added, so the layout is
                ' recalculated once at EndUpdate instead of after every item.
                .BeginUpdate()
                Try
                    Return CreateControlsForTypeInLayoutControlGroup1(TypeColumnInfos, LayoutControlGroupControlsErzeugen, ColumnNamesUse, ColumnNamesNotUse, AssignOptionsLayoutItem)
                Catch ex As Exception
                    Throw
                Finally
                    ' Finally keeps BeginUpdate and EndUpdate balanced even when the worker
                    ' throws; the Catch only rethrows the same exception.
                    .EndUpdate()
                End Try
            End With
        End Function

        Private Shared Function CreateControlsForTypeInLayoutControlGroup1(ByVal TypeColumnInfos As TypeColumnInfos, ByVal LayoutControlGroupControlsErzeugen As LayoutControlGroup, Optional ByVal ColumnNamesUse As IEnumerable(Of String) = Nothing, Optional ByVal ColumnNamesNotUse As IEnumerable(Of String) = Nothing, Optional ByVal AssignOptionsLayoutItem As AssignOptionsLayoutItem = Nothing) As ColumnInfoBaseEditLst
            ' Declared sub-groups are created before any editor, so the group lookup in the loop
            ' can find them by GroupName.
            Dim LayoutControlGroupsForErzeugungControls As SortedDictionary(Of String, LayoutControlGroup) = CreateLayoutControlGroupItems(TypeColumnInfos, LayoutControlGroupControlsErzeugen)
            Dim resControlsCreated As New ColumnInfoBaseEditLst
            Dim AllDbColumnNames() As String = TypeColumnInfos.ColumnInfoLst.GetAllFieldNames

            'alle zuerstellende Spaltennamen
            Dim ColumnNamesToCreate() As String = FktString.GetStringsToUseReal(AllDbColumnNames.ToArray, ColumnNamesUse, ColumnNamesNotUse).ToArray

            '2022-02
            Dim LayoutControlGroupControlsErzeugenOwner As ILayoutControl = LayoutControlGroupControlsErzeugen.Owner

            '2022-02
            Dim alleBaseEditsInLayoutControl As List(Of BaseEdit) = FktLayoutControl.GetAllBaseEditsInLayoutControlGroups({LayoutControlGroupControlsErzeugen}, False)
            ' Existing editors are matched by control Name equal to EditorNamePrafix plus
            ' FieldName, or else the bare FieldName. Only editors directly in the target group
            ' count, so another group's editors of the same columns are not taken over.
            ' ToDictionary throws ArgumentException if two of them share a Name.
            Dim AllBaseEditsByFieldName As Dictionary(Of String, BaseEdit) = alleBaseEditsInLayoutControl.ToDictionary(Function(x) x.Name)

            Dim lastAddedItem As LayoutControlItem = Nothing
            ' Columns are visited in display order, so new layout items are added to their groups
            ' in that order.
            For Each ColumnInfo As ColumnInfo In TypeColumnInfos.ColumnInfoLstSortedByDisplayOrder.GetItemsWithFieldNames(ColumnNamesToCreate)
                Dim rep As RepositoryItem = Nothing
                Dim Ctrl As BaseEdit = Nothing
                Dim LciCreated As LayoutControlItem = Nothing

                ' Example: with prefix "ed" and field "Name", "edName" is tried first and "Name"
                ' is the fallback.
                Dim EditorName As String = EditorNamePrafix & ColumnInfo.FieldName
                If Not AllBaseEditsByFieldName.ContainsKey(EditorName) Then EditorName = ColumnInfo.FieldName
                If AllBaseEditsByFieldName.ContainsKey(EditorName) Then
                    'Ctrl ist bereits in LayoutControlGroup vorhanden
                    Ctrl = AllBaseEditsByFieldName(EditorName)
                    ' On reuse, the editor's own Properties object is the repository item, so the
                    ' metadata is written into the live editor in place.
                    rep = Ctrl.Properties

                    'ColumnInfo --> RepItem Select und assign 
                    FktColumnInfoRepositoryItem.AssignColumnInfoToRepositoryItem(ColumnInfo, rep)

                    ' A reused editor keeps its existing layout item and position;
                    ' EditorInfo.Create and EditorInfo.Visible are not checked on this branch.
                    LciCreated = LayoutControlGroupControlsErzeugenOwner.GetItemByControl(Ctrl)

                Else
                    'neue Controls erzeugen

                    If Not ColumnInfo.EditorInfo.Create Then Continue For

                    ' On the create path the repository item is built entirely from the column
                    ' metadata.
                    rep = FktColumnInfoRepositoryItem.GetRepositoryItemFromColumnInfo(TypeColumnInfos, ColumnInfo, False)

                    ' CreateEditor returns an editor of the type that belongs to this repository
                    ' item.
                    Ctrl = rep.CreateEditor
                    ' The editor gets the prefixed name, so a later call on the same group finds
                    ' it in the first lookup and reuses it.
                    Ctrl.Name = EditorNamePrafix & ColumnInfo.FieldName

                    LciCreated = New DevExpress.XtraLayout.LayoutControlItem
                    LciCreated.Name = LayoutControlItemNamePrafix & ColumnInfo.FieldName

                    ' "#" is a placeholder label; AssignColumnInfoToLayoutControlItem replaces it
                    ' with the caption unless UseLciText is False, in which case "#" stays.
                    LciCreated.Text = "#"
                    LciCreated.OptionsToolTip.ToolTip = ""
                    LciCreated.Control = Ctrl
                    ' Copies the repository settings onto the new editor's own Properties.
                    Ctrl.Properties.Assign(rep)
                    ' New items start at their minimum size and grow only as the layout requires.
                    LciCreated.Size = LciCreated.MinSize

                    Dim LayoutControlGroup As LayoutControlGroup = LayoutControlGroupControlsErzeugen
                    Dim groupName As String = ColumnInfo.Display.GroupName
                    ' Columns without a group name are handled as "MainGroup".
                    If groupName = "" Then groupName = "MainGroup"
                    If LayoutControlGroupsForErzeugungControls.ContainsKey(groupName) Then
                        LayoutControlGroup = LayoutControlGroupsForErzeugungControls(groupName)
                    End If
                    ' The lookup above only replaces the target group. So a group name the type
                    ' did not declare, such as "MainGroup" or "Intern", uses the target group
                    ' itself, and the settings below then change the target group's borders or
                    ' text.
                    If LayoutControlGroup Is Nothing Then
                        LayoutControlGroup = LayoutControlGroupControlsErzeugen
                        LayoutControlGroupsForErzeugungControls.Add(groupName, LayoutControlGroup)
                    End If

                    ' Runs for every created column, so whichever group receives the item always
                    ' gets an expand button.
                    LayoutControlGroup.ExpandButtonVisible = True
                    Select Case groupName
                        Case "MainGroup"
                            LayoutControlGroup.GroupBordersVisible = False
                            LayoutControlGroup.Text = "Daten"
                        Case "Intern"
                            ' A separate "Intern" group starts collapsed; the target group itself
                            ' is never collapsed here.
                            If LayoutControlGroup IsNot LayoutControlGroupControlsErzeugen Then LayoutControlGroup.Expanded = False
                    End Select

                    'Den lci in LayoutControlGroup hinzufügen oder wenn nicht Visible dann in "Hidden"
                    If ColumnInfo.EditorInfo.Visible Then
                        ' Visible columns are placed in the chosen group; the others go to the
                        ' owner's hidden items, from where they can be brought back through
                        ' customization.
                        LciCreated.Parent = LayoutControlGroup
                    Else
                        LayoutControlGroupControlsErzeugenOwner.HiddenItems.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {LciCreated})
                    End If
                End If


                ' The editor is assigned, but the repository item is not: a new one was just built
                ' from this column, and a reused one was assigned above.
                AssignColumnInfoToLayoutControlItem(ColumnInfo, LciCreated, True, False, AssignOptionsLayoutItem)

                ' The result holds both reused and newly created editors, each paired with its
                ' column.
                resControlsCreated.AddNew(Ctrl, ColumnInfo)

                ' The added-editor notification is raised for every handled editor, with Nothing
                ' as sender.
                FktColumnInfoBaseEdit.OnAddedBaseEdit(Nothing, Ctrl, ColumnInfo)

                lastAddedItem = LciCreated
            Next

            '3. leere LayoutControlGroups entfernen
            For Each lcg As LayoutControlGroup In LayoutControlGroupsForErzeugungControls.Values
                ' A declared group that received no items, for example because its columns were
                ' excluded, hidden or reused elsewhere, is detached from its parent.
                If lcg.Items.Count = 0 Then
                    If lcg.Parent IsNot Nothing Then lcg.Parent.Remove(lcg)
                End If
            Next

            Return resControlsCreated
        End Function

        ''' <summary>
        ''' Erzeugt alle LayoutControGroups in Parent LayoutControGroups
        ''' </summary>
        Private Shared Function CreateLayoutControlGroupItems(ByVal TypeColumnInfos As TypeColumnInfos, ByVal ParentGroup As LayoutControlGroup) As SortedDictionary(Of String, LayoutControlGroup)
            Dim ParentLayoutControlGroupItems As New SortedDictionary(Of String, LayoutControlGroup)
            Dim layoutCtrlParent As ILayoutControl = ParentGroup.Owner

            ' AllItems is the whole group tree as one list; each entry carries its attribute and
            ' its parent entry.
            Dim GroupTree As CreateITreeHelper(Of String, LayoutGroupAttribute).TreeItemLst =
                                                                TypeColumnInfos.LayoutGroupTreeInfo.AllItems

            ' A type without declared groups gets an empty dictionary, and every column then goes
            ' to the target group.
            If GroupTree.Count > 0 Then
                ' This update block nests inside the caller's BeginUpdate, so layout changes are
                ' applied only when the outer EndUpdate runs.
                layoutCtrlParent.BeginUpdate()
                Try
                    For Each Item As CreateITreeHelper(Of String, LayoutGroupAttribute).TreeItem In GroupTree
                        Dim LayoutControlGroup As New LayoutControlGroup
                        ' The group's Name is its GroupName, which is also its key in the returned
                        ' dictionary.
                        LayoutControlGroup.Name = Item.Item.GroupName
                        LayoutControlGroup.Text = Item.Item.Caption

                        Dim LayoutControlGroupParent As LayoutControlGroup = Nothing
                        ' The parent is looked up by name among the groups created here, so it must
                        ' appear earlier in AllItems. If it is not found, the group is added directly
                        ' under ParentGroup.
                        If Item.ParentItem IsNot Nothing Then ParentLayoutControlGroupItems.TryGetValue(Item.ParentItem.Item.GroupName, LayoutControlGroupParent)
                        If LayoutControlGroupParent Is Nothing Then LayoutControlGroupParent = ParentGroup

                        ' Add attaches the new group to the layout as a child of its parent group.
                        LayoutControlGroupParent.Add(LayoutControlGroup)
                        ' Two groups declared with the same GroupName make this Add throw
                        ' ArgumentException.
                        ParentLayoutControlGroupItems.Add(LayoutControlGroup.Name, LayoutControlGroup)
                    Next
                Finally
                    layoutCtrlParent.EndUpdate()
                End Try
            End If

            Return ParentLayoutControlGroupItems

        End Function

        ''' <summary>
        ''' Result list of create calls, pairing each handled editor with its column.
        ''' </summary>
        Public Class ColumnInfoBaseEditLst
            Inherits List(Of ColumnInfoBaseEdit)

            Public Function AddNew(ByVal BaseEdit As BaseEdit, ByVal ColumnInfo As ColumnInfo) As ColumnInfoBaseEdit
                Dim res As New ColumnInfoBaseEdit(BaseEdit, ColumnInfo)
                Add(res)
                Return res
            End Function

            ''' <summary>
            ''' Returns the editors in the same order as the list entries.
            ''' </summary>
            Public Function GetBaseEdits() As List(Of BaseEdit)
                Dim res As New List(Of BaseEdit)
                For Each ColumnInfoBaseEdit As ColumnInfoBaseEdit In Me
                    res.Add(ColumnInfoBaseEdit.BaseEdit)
                Next
                Return res
            End Function


            ''' <summary>
            ''' Returns the first entry whose column has this field name, or Nothing if there is
            ''' none.
            ''' </summary>
            Default Public ReadOnly Property ItemByColumnInfoFieldName(ByVal FieldName As String) As ColumnInfoBaseEdit
                Get
                    Return Find(Function(x) x.ColumnInfo.FieldName = FieldName)
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Pairs an editor with the column it was created or matched for.
        ''' </summary>
        Public Class ColumnInfoBaseEdit
            Public ReadOnly Property BaseEdit As BaseEdit
            Public ReadOnly Property ColumnInfo As ColumnInfo
            Public Sub New(ByVal BaseEdit As BaseEdit, ByVal ColumnInfo As ColumnInfo)
                _BaseEdit = BaseEdit
                _ColumnInfo = ColumnInfo
                ' The ReadOnly state is captured when the pair is built, which on the create path
                ' is after the metadata has been assigned to the editor.
                _ReadOnlyNormal = BaseEdit.ReadOnly
            End Sub

            ''' <summary>
            ''' Displays as the column, so the list shows column names in debugger views and lists.
            ''' </summary>
            Public Overrides Function ToString() As String
                Return ColumnInfo.ToString
            End Function

            ''' <summary>
            ''' Merks nur für BaseEdit.MaskDautail
            ''' </summary>
            Public ReadOnly Property ReadOnlyNormal As Boolean

        End Class

#End Region

#Region "AssignColumnInfo"

        Public Shared Function AssignColumnInfosToEditorsInLayoutControlGroups(Of tRow)(ByVal LayoutControlGroups As IEnumerable(Of LayoutControlGroup), Optional ByVal AssignOptionsLayoutItem As AssignOptionsLayoutItem = Nothing, Optional ByVal InclSubItems As Boolean = False) As List(Of LayoutControlItemColumnInfo)
            Return AssignColumnInfosToEditorsInLayoutControlGroups(GetType(tRow), LayoutControlGroups, AssignOptionsLayoutItem, InclSubItems)
        End Function

        Public Shared Function AssignColumnInfosToEditorsInLayoutControlGroups(ByVal TypeOfRow As Type, ByVal LayoutControlGroups As IEnumerable(Of LayoutControlGroup), Optional ByVal AssignOptionsLayoutItem As AssignOptionsLayoutItem = Nothing, Optional ByVal InclSubItems As Boolean = False) As List(Of LayoutControlItemColumnInfo)
            Dim TypeColumnInfos As TypeColumnInfos = GlobalInfos.TypeColumnInfos.GetItemForType(TypeOfRow)
            Return AssignColumnInfosToEditorsInLayoutControlGroups(TypeColumnInfos, LayoutControlGroups, AssignOptionsLayoutItem, InclSubItems)
        End Function

        ''' <summary>
        ''' Works on layout items already in the groups and creates nothing; the returned list
        ''' contains only items whose editor matched a column.
        ''' </summary>
        Public Shared Function AssignColumnInfosToEditorsInLayoutControlGroups(ByVal TypeColumnInfos As TypeColumnInfos, ByVal LayoutControlGroups As IEnumerable(Of LayoutControlGroup), ByVal AssignOptionsLayoutItem As AssignOptionsLayoutItem, ByVal InclSubItems As Boolean) As List(Of LayoutControlItemColumnInfo)

            Dim resItems As New List(Of LayoutControlItemColumnInfo)
            ' InclSubItems is passed on to the helper that collects the layout items.
            Dim LayoutControlItems As List(Of LayoutControlItem) = FktLayoutControl.GetAllLayoutControlItemsInLayoutControlGroups(LayoutControlGroups, InclSubItems)
            For Each LayoutControlItem As LayoutControlItem In LayoutControlItems
                ' Items that hold something other than a BaseEdit, or no control at all, are
                ' skipped.
                Dim ctrl As BaseEdit = TryCast(LayoutControlItem.Control, BaseEdit)
                If ctrl IsNot Nothing Then
                    ' The control Name, with or without EditorNamePrafix, is taken as the field
                    ' name. Controls with no matching column are skipped and are not returned.
                    Dim ColumnInfo As ColumnInfo = TypeColumnInfos.ColumnInfoLst.GetItemByFieldName(ctrl.Name)
                    ' Example: with prefix "ed", editor "edPrice" first fails the lookup as
                    ' "edPrice" and then matches column "Price".
                    If ColumnInfo Is Nothing AndAlso EditorNamePrafix <> "" AndAlso ctrl.Name.StartsWith(EditorNamePrafix) Then ColumnInfo = TypeColumnInfos.ColumnInfoLst.GetItemByFieldName(ctrl.Name.Substring(EditorNamePrafix.Length))
                    If ColumnInfo IsNot Nothing Then
                        ' Unlike the create path, the repository item is assigned too, since these
                        ' editors were not built from the metadata.
                        AssignColumnInfoToLayoutControlItem(ColumnInfo, LayoutControlItem, True, True, AssignOptionsLayoutItem)
                        resItems.Add(New LayoutControlItemColumnInfo(LayoutControlItem, ColumnInfo))
                    End If
                End If
            Next
            Return resItems
        End Function

        ''' <summary>
        ''' Returns True only when the item holds a BaseEdit; any other item is left unchanged and
        ''' False is returned.
        ''' </summary>
        Public Shared Function AssignColumnInfoToLayoutControlItem(ByVal ColumnInfo As ColumnInfo, ByVal Lci As LayoutControlItem, ByVal AuchAssignToBaseEdit As Boolean, ByVal AuchAssignToRepositoryItem As Boolean, ByVal AssignOptionsLayoutItem As AssignOptionsLayoutItem) As Boolean

            ' Without options, all defaults apply, so label text and text visibility are both
            ' taken from the metadata.
            If AssignOptionsLayoutItem Is Nothing Then AssignOptionsLayoutItem = New AssignOptionsLayoutItem

            Dim BaseEdit As BaseEdit = TryCast(Lci.Control, BaseEdit)

            If BaseEdit IsNot Nothing Then

                Dim TypeControl As Type = BaseEdit.GetType
                Dim UseControl As Boolean = True

                ' Select Case True takes the first matching case, so CheckEdit and its subclasses
                ' get their own handling before the Else case.
                Select Case True

                    Case GetType(CheckEdit).IsAssignableFrom(TypeControl)

                        With DirectCast(BaseEdit, CheckEdit)

                            'vor .Text =
                            If .Text.StartsWith("##") Then UseControl = False


                            ' A check box shows the caption on the editor itself, beside its
                            ' glyph.
                            If AssignOptionsLayoutItem.OptionsBaseEdit.UseText Then .Text = ColumnInfo.Caption

                            If AssignOptionsLayoutItem.OptionsBaseEdit.UseToolTip Then
                                .ToolTip = ColumnInfo.Display.Description
                            End If
                            .Properties.AutoWidth = False
                            .AutoSizeInLayoutControl = False
                            'Nur bei den CheckEdits  Glyph bei LayoutControlItem immer links!!
                            With .Properties
                                .GlyphAlignment = DevExpress.Utils.HorzAlignment.Near
                            End With

                            Lci.CustomizationFormText = .Text

                            If AssignOptionsLayoutItem.UseLciText Then
                                ' The label becomes a single space, so the caption is not shown
                                ' twice beside the check box.
                                Lci.Text = " "
                            End If

                        End With

                    Case Else

                        ' Other editors get the caption followed by a colon as label, e.g.
                        ' "Preis:" for caption "Preis".
                        If AssignOptionsLayoutItem.UseLciText Then Lci.Text = ColumnInfo.Caption & ":"

                End Select

                '2022-02
                Lci.OptionsToolTip.ToolTip = ColumnInfo.Display.Description
                ' Customization text is always the column caption, whatever the control type.
                Lci.CustomizationFormText = ColumnInfo.Caption
                ' Whether the label is shown follows EditorInfo.ShowLayoutItemText, unless the
                ' options turn this off.
                If AssignOptionsLayoutItem.UseLciTextVisible Then Lci.TextVisible = ColumnInfo.EditorInfo.ShowLayoutItemText

                ' The global event is raised once per assigned layout item, tagged as LayoutItem,
                ' before the editor itself is assigned.
                Global.DorraLor.GlobalEvents.OnAssignedColumnInfoToObject(Nothing, ColumnInfo, Lci, Global.DorraLor.GlobalEvents.AssignedColumnInfoToObjectEventArgs.enTypObject.LayoutItem)

                '3. Evtl ColumInfo am BaseEdit zuordnen
                If AuchAssignToBaseEdit Then FktColumnInfoBaseEdit.AssignColumnInfoToBaseEdit(ColumnInfo, BaseEdit, AuchAssignToRepositoryItem, AssignOptionsLayoutItem.OptionsBaseEdit)

                Return True

            End If

            Return False

        End Function

        Private Shared Function UseText(ByVal Text As String) As Boolean
            Return Text = "" OrElse Text.StartsWith("#")
        End Function

#End Region

#Region "AssignOptionsLayoutItem"

        ''' <summary>
        ''' Options for one assign call; a new instance uses the defaults below.
        ''' </summary>
        Public Class AssignOptionsLayoutItem

            ''' <summary>
            ''' Editor-level options; AssignColumnInfoToBaseEdit receives them, and check boxes use
            ''' their UseText and UseToolTip flags.
            ''' </summary>
            Public Property OptionsBaseEdit As New FktColumnInfoBaseEdit.AssignOptionsBaseEdit

            ''' <summary>
            ''' When False, the layout item label keeps its current text.
            ''' </summary>
            Public Property UseLciText As Boolean = True

            ''' <summary>
            ''' When False, the label's visibility is left as it is.
            ''' </summary>
            Public Property UseLciTextVisible As Boolean = True

        End Class

#End Region

        ''' <summary>
        ''' Result of the assign path, pairing a layout item with the column it was matched to.
        ''' </summary>
        Public Class LayoutControlItemColumnInfo

            ''' <summary>
            ''' The constructor is Friend, so code outside this assembly can read these pairs but
            ''' not create them.
            ''' </summary>
            Friend Sub New(ByVal LayoutControlItem As LayoutControlItem, ByVal ColumnInfo As ColumnInfo)
                Me.LayoutControlItem = LayoutControlItem
                Me.ColumnInfo = ColumnInfo
            End Sub


            Public Property LayoutControlItem As LayoutControlItem

            Public Property ColumnInfo As ColumnInfo

        End Class

    End Class

End Namespace
