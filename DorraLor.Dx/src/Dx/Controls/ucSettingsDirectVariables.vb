' Shows settings from host-supplied objects as grouped, editable property rows. The NeedItems
' event supplies the objects, and each public instance property carrying a SettingPropGroup
' attribute becomes a PropertyItem tied to its owning object. Items are grouped by the attribute's
' group name: the list box holds one SettingGroupObject per group, and selecting one binds its
' items to the grid. Grid edits of Value are written back to the owning object by reflection. The
' grid's columns are built on handle creation before the items are gathered, and selection changes
' are ignored until that gathering has finished.
Imports System.ComponentModel.DataAnnotations
Imports DorraLor.Attributes
Imports DorraLor.Extensions
Imports DorraLor.Helpers
Imports DorraLor.Lists

Namespace Dx.Controls
''' <summary>
''' NeedItems is the event the designer opens by default for this control.
''' </summary>
<System.ComponentModel.DefaultEvent("NeedItems")>
Public Class ucSettingsDirectVariables

    ''' <summary>
    ''' Raised once per row, the first time its Value cell needs an editor; a handler may replace
    ''' Args.RepositoryItem, and whatever it leaves there is registered with the grid and cached for
    ''' that row.
    ''' </summary>
    Public Event CreatingRepositoryItem As EventHandler(Of CreatingRepositoryItemEventArgs)
    ''' <summary>
    ''' Ereignis wird ausgelöst, wenn die Liste der Objekte benötigt wird, die die Properties mit dem Attribut enthalten
    ''' Sie müssen die Objekte in der Eigenschaft der Argumente .Items hinzufügen
    ''' </summary>
    Public Event NeedItems As EventHandler(Of NeedItemsEventArgs)

    Public Sub New()
        InitializeComponent()
        ' Wired here rather than with Handles; the handler supplies a separate editor for each
        ' row's Value cell instead of one editor for the whole column.
        AddHandler TView1.CustomRowCellEdit, AddressOf TView1_CustomRowCellEdit
    End Sub

    Private Sub Me_HandleCreatedFirstRuntime(Sender As Object, e As EventArgs) Handles Me.HandleCreatedFirstRuntime
        InitView()
        DoInit()
    End Sub


    Private Sub ucSettingsDirectVariables_LoadFirstRuntime(sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime
        TView1.Init_Allow(False, False, DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.None, True, False)
    End Sub

    Private Sub DoInit()

        ResetCaption()

        ListBoxControl1.BeginUpdate()

        Dim Args = New NeedItemsEventArgs()

        RaiseEvent NeedItems(Me, Args)

        Dim PropInfoAttLst = New PropertyInfo_Attr_Lst(Of SettingPropGroup)

        For Each Obj In Args.Items
            ' Pairs each matching property of the object's runtime type with its SettingPropGroup
            ' attribute, whose Groupname drives the grouping below.
            Dim NewLst = FktClasses.GetProperties_Fuer_AttributeMitAtt(Of SettingPropGroup)(Obj.GetType, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public)
            ' Tag records the owning instance, so two objects of the same type yield separate rows
            ' that read and write their own values.
            NewLst.ForEach(Sub(x) x.Tag = Obj)
            PropInfoAttLst.AddRange(NewLst)
        Next

        ' Groups span all objects, so properties from different objects with the same Groupname
        ' share one list entry; LINQ GroupBy keeps groups in order of first appearance.
        Dim Gruppen = PropInfoAttLst.GroupBy(Function(x) x.Attribut.Groupname) 'Gruppieren nach Gruppenname

        If Gruppen.Count > 0 Then

            For Each Gruppe In Gruppen
                AddToList(Gruppe.Key, Gruppe)
            Next

            ' The selection change raised here is ignored by the guard in
            ' DoListBox_SelectedValueChanged, because the flag is set only afterwards; the
            ' explicit call below then binds the grid. With no groups nothing is selected, and
            ' that call clears the grid and caption.
            ListBoxControl1.SelectedIndex = 0
        End If


        ListBoxControl1.EndUpdate()

        IsInitedTrs = True
        DoListBox_SelectedValueChanged()

    End Sub

    Public Sub InitView()
        ' Builds the grid columns from PropertyItem's annotated properties, so the Value column
        ' exists before any rows are bound.
        Dim lst = FktColumnInfoGridView.PopulateGridColumnsFromColumnInfos(Of PropertyItem)(TView1, Nothing, Nothing)
    End Sub

    Public Sub AddToList(GroupName As String, PisMitAtt As IGrouping(Of String, PropertyInfo_Attr(Of SettingPropGroup)))

        Dim NewRow = New SettingGroupObject With {.GroupName = GroupName}

        For i As Integer = 0 To PisMitAtt.Count - 1   'Listbox füllen mit den Gruppen
            Dim PropItem = New PropertyItem(PisMitAtt(i))
            NewRow.PropertyItemList.Add(PropItem)
        Next

        ListBoxControl1.Items.Add(NewRow)

    End Sub

    Private Sub ListBoxControl1_SelectedValueChanged(sender As Object, e As EventArgs) Handles ListBoxControl1.SelectedValueChanged
        DoListBox_SelectedValueChanged()
    End Sub

    Public Sub DoListBox_SelectedValueChanged()

        If Me.IsInitedTrs = False Then Exit Sub   'unabhängig vom parent nur initialisieren, wenn nicht wieder angezeigt

        ' When the list is empty or nothing is selected this is Nothing.
        Dim itm = CType(ListBoxControl1.SelectedItem, SettingGroupObject)

        If itm Is Nothing Then
            ResetCaption()
            TGrid1.DataSource = Nothing
        Else
            TGrid1.DataSource = itm.PropertyItemList
            SetCaption(itm.GroupName)
        End If

    End Sub

    Private Sub ResetCaption()
        SetCaption("")
    End Sub

    Private Sub SetCaption(Caption As String)
        TView1.ViewCaption = Caption
    End Sub

    Private Sub TView1_FocusedRowObjectRealChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowObjectChangedEventArgs) Handles TView1.FocusedRowObjectRealChanged
        ' The memo below the grid shows the focused property's tooltip and is cleared when no row
        ' has focus.
        Dim row = TView1.GetFocusedRow(Of PropertyItem)

        If row Is Nothing Then
            MemoInfo.Text = ""
        Else
            MemoInfo.Text = row.ColumnInfo.ToolTip
        End If

    End Sub


    ''' <summary>
    ''' Keyed by PropertyItem instance. Entries are never removed, so switching back to an earlier
    ''' group reuses the same editors rather than creating new ones.
    ''' </summary>
    Private ReadOnly RpiByRow As New Dictionary(Of PropertyItem, DevExpress.XtraEditors.Repository.RepositoryItem)

    ''' <summary>
    ''' The Value cell of each row gets an editor built from the ColumnInfo of the property it shows
    ''' (once per row); a CreatingRepositoryItem handler may replace it.
    ''' </summary>
    Private Sub TView1_CustomRowCellEdit(sender As Object, e As DevExpress.XtraGrid.Views.Grid.CustomRowCellEditEventArgs)
        If e.Column.FieldName <> NameOf(PropertyItem.Value) Then Exit Sub
        Dim Row = TryCast(TView1.GetRow(e.RowHandle), PropertyItem)
        ' Rows without a ColumnInfo keep the grid's default editor.
        If Row Is Nothing OrElse Row.ColumnInfo Is Nothing Then Exit Sub
        Dim Rpi As DevExpress.XtraEditors.Repository.RepositoryItem = Nothing
        If Not RpiByRow.TryGetValue(Row, Rpi) Then
            Dim Tci = GlobalInfos.TypeColumnInfos.GetItemForType(Row.Obj.GetType)
            Dim Args As New CreatingRepositoryItemEventArgs(Row, FktColumnInfoRepositoryItem.GetRepositoryItemFromColumnInfo(Tci, Row.ColumnInfo, True))
            RaiseEvent CreatingRepositoryItem(Me, Args)
            Rpi = Args.RepositoryItem
            TGrid1.RepositoryItems.Add(Rpi)
            RpiByRow(Row) = Rpi
        End If
        e.RepositoryItem = Rpi
    End Sub

    Public Class SettingGroupObject
        Public Sub New()
            PropertyItemList = New PropertyItemList
        End Sub
        Public Property GroupName As String
        Public Property PropertyItemList As PropertyItemList

        Public Overrides Function ToString() As String
            Return GroupName
        End Function
    End Class

    Public Class PropertyItemList
        Inherits List(Of PropertyItem)
    End Class

    ''' <summary>
    ''' One grid row: a single property on a single owning object, found through the Tag set in
    ''' DoInit, which must be set before this constructor runs.
    ''' </summary>
    Public Class PropertyItem

        Sub New(Info As PropertyInfo_Attr(Of SettingPropGroup))
            Me.Info = Info
            _Obj = Info.Tag
            Me.ColumnInfo = GlobalInfos.TypeColumnInfos.GetItemForType(Obj.GetType).ColumnInfoLst.GetItemByFieldName(Info.PropertyInfo.Name)
        End Sub

        ''' <summary>
        ''' Info, ColumnInfo and Obj are marked Create:=False, unlike VariablenInfo and Value, which
        ''' carry Display names for the grid.
        ''' </summary>
        <Attr.Daten.GridColumnInfoAttribute(Create:=False)>
        Public ReadOnly Property Info As PropertyInfo_Attr(Of SettingPropGroup)

        <Attr.Daten.GridColumnInfoAttribute(Create:=False)>
        Public ReadOnly Property ColumnInfo As ColumnInfo

        <Attr.Daten.GridColumnInfoAttribute(Create:=False)>
        Public ReadOnly Property Obj As Object

        <Display(Name:="Name", Description:="der Name der Eigenschaft")>
        <Attr.Daten.RepositoryInfoAttribute(AllowEdit:=False)>
        ReadOnly Property VariablenInfo As String
            Get
                Return ColumnInfo.Caption
            End Get
        End Property


        <Display(Name:="Wert", Description:="der Wert der Eigenschaft")>
        Public Property Value As Object
            Get
                ' Read live from the owning object on every access, so the grid always shows the
                ' object's current value.
                Return Info.PropertyInfo.GetValue(Obj)
            End Get
            Set(value As Object)
                ' The grid value is converted to the property type before writing (an enum from
                ' its name or number, a Nullable from its underlying type, an empty Nullable to
                ' Nothing), so an entry that cannot be converted throws here and the owning object
                ' keeps its old value.
                Dim T = Info.PropertyInfo.PropertyType
                ' For example, T = Nullable(Of DayOfWeek) gives U = DayOfWeek; "Monday" goes
                ' through Enum.Parse, 2 through Enum.ToObject (Tuesday), and Nothing becomes
                ' Nothing. For a Long property, U = T and the Integer 5 becomes 5L.
                Dim U = If(Nullable.GetUnderlyingType(T), T)
                Dim S As Object
                If U IsNot T AndAlso (value Is Nothing OrElse TypeOf value Is DBNull) Then
                    S = Nothing
                ElseIf U.IsEnum Then
                    S = If(TypeOf value Is String, [Enum].Parse(U, CStr(value)), [Enum].ToObject(U, value))
                Else
                    S = Convert.ChangeType(value, U)
                End If
                Info.PropertyInfo.SetValue(Obj, S)
            End Set
        End Property

    End Class


    Public Class CreatingRepositoryItemEventArgs
        Inherits EventArgs

        Shadows ReadOnly Property Row As PropertyItem

        Property RepositoryItem As DevExpress.XtraEditors.Repository.RepositoryItem

        ''' <summary>
        ''' Friend, so only this assembly creates these arguments; handlers may still reassign
        ''' RepositoryItem.
        ''' </summary>
        Friend Sub New(Row As PropertyItem, RepositoryItem As DevExpress.XtraEditors.Repository.RepositoryItem)
            _Row = Row
            Me.RepositoryItem = RepositoryItem
        End Sub

    End Class

    ''' <summary>
    ''' Handlers add the objects whose annotated properties should be listed; ToString reports how
    ''' many were added.
    ''' </summary>
    Public Class NeedItemsEventArgs
        Inherits EventArgs
        ReadOnly Property Items As New List(Of Object)
        Public Overrides Function ToString() As String
            Return Items.Count.ToString
        End Function
    End Class
End Class
End Namespace
