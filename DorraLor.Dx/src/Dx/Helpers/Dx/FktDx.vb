' Persists DevExpress editor settings and wires up DevExpress editors. AppearanceObjectSaveHelper
' keeps an AppearanceObject in step with a byte blob: the blob is the only serialized form, the
' object is built lazily from it, and every change to the object writes the blob again through
' FktDx. LocalizerDx replaces selected DevExpress UI strings from a dictionary.
' DxLookUpColumnInfoList is a serializable description of lookup-edit columns and popup settings
' that can be pushed into a RepositoryItemLookUpEdit or read back from one.
' EventEditValueChangedHelper attaches one EditValueChanged handler to many editors.
Imports System.ComponentModel
Imports System.Xml.Serialization

Imports DevExpress.Utils

Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Imports DorraLor.Helpers

Namespace Dx.Helpers.Dx

    <Serializable()>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    <Description("Layout")>
    Public Class AppearanceObjectSaveHelper

        Inherits PropertyChangedBase

        ''' <summary>
        ''' The same name goes to both the FktDx load and save calls, so those two calls stay
        ''' paired.
        ''' </summary>
        Private appName As String = "Appearance"

        Private _Use As Boolean

        ''' <summary>
        ''' Appearance is XmlIgnore and _Appearance is NonSerialized, so this blob is the only part
        ''' of the appearance that survives serialization.
        ''' </summary>
        Private _AppearanceBlob As Byte()

        <DefaultValue(False)>
        <Description("gibt an, ob Formatangaben genutzt werden soll")>
        Public Property Use As Boolean
            Get
                Return _Use
            End Get
            Set(value As Boolean)
                SetValue(Of Boolean)(_Use, value)
            End Set
        End Property

        <Browsable(False)>
        Public Property AppearanceBlob As Byte()
            Get
                Return _AppearanceBlob
            End Get
            Set(value As Byte())
                SetValue(Of Byte())(_AppearanceBlob, value)
            End Set
        End Property

        <XmlIgnore()>
        <Description("Formatangaben")>
        Public Property Appearance As AppearanceObject
            Get

                ' The first read after deserialization builds the object from the blob. If Nothing
                ' was assigned earlier, SaveToBlob has already cleared the blob, so the loader is
                ' called with Nothing.
                If _Appearance Is Nothing Then
                    _Appearance = FktDx.AppearanceObject_LoadFromBlob(AppearanceBlob, appName)
                End If

                Return _Appearance

            End Get

            Set(value As AppearanceObject)
                ' Because _Appearance is declared WithEvents, this assignment moves the Changed
                ' handler from the old object to the new one.
                SetValue(Of AppearanceObject)(_Appearance, value)

                ' The blob is rewritten at once, so it matches the newly assigned object even if
                ' that object never raises Changed.
                SaveToBlob()

            End Set
        End Property

        <NonSerialized()>
        Private WithEvents _Appearance As AppearanceObject

        ''' <summary>
        ''' Edits made directly on the object, such as changing a font, raise Changed and refresh
        ''' the blob without any explicit save call.
        ''' </summary>
        Private Sub _Appearance_Changed(sender As Object, e As EventArgs) Handles _Appearance.Changed
            SaveToBlob()
        End Sub

        Public Sub SaveToBlob()

            If _Appearance Is Nothing Then
                AppearanceBlob = Nothing
            Else
                AppearanceBlob = FktDx.AppearanceObject_SaveToBlob(_Appearance, appName)
            End If

        End Sub

        Public Overrides Function ToString() As String
            ' A compact marker, "x" when Use is on and "-" otherwise, which the expandable
            ' converter shows as the collapsed text.
            Return If(Use, "x", "-")
        End Function

    End Class

End Namespace


Namespace Dx.Helpers.Dx

    ''' <summary>
    ''' Ids found in MyTexts get the dictionary text; every other id falls through to the base
    ''' Localizer.
    ''' </summary>
    Public NotInheritable Class LocalizerDx
        Inherits Localizer

        Public Sub New()

            MyTexts = New Dictionary(Of StringId, String)

        End Sub

        Public Property MyTexts As Dictionary(Of StringId, String)

        Public Overrides Function GetLocalizedString(id As StringId) As String

            If MyTexts.ContainsKey(id) Then
                Return MyTexts(id)
            Else
                Return MyBase.GetLocalizedString(id)
            End If
        End Function

    End Class

End Namespace

Namespace Dx.Helpers

    <Serializable()>
    Public Class DxLookUpColumnInfoList
        Inherits List(Of DxLookUpColumnInfo)

        ''' <summary>
        ''' A value of -1 means "not set". AssignToRpi then computes PopupWidth from the columns and
        ''' leaves the editor's DropDownRows untouched.
        ''' </summary>
        Public Sub New()
            NullText = ""
            ShowHeader = False
            AllowNullInput = DefaultBoolean.True

            PopupWidth = -1
            DropDownRows = -1

        End Sub


        Public Property ValueMember As String

        Public Property DisplayMember As String

        Public Property NullText As String

        Public Property ShowHeader As Boolean

        Public Property AllowNullInput As DefaultBoolean

        Public Property PopupWidth As Integer

        Public Property DropDownRows As Integer

        ''' <summary>
        ''' Omitted enum arguments are Nothing, which is each enum's zero value. The created column
        ''' is returned so the caller can adjust it further.
        ''' </summary>
        Public Function AddInfo(fieldName As String, caption As String, width As Integer,
                                Optional formatType As En.Dx.FormatType = Nothing,
                                Optional formatString As String = "",
                                Optional visible As Boolean = True,
                                Optional alignment As En.Dx.HorzAlignment = Nothing,
                                Optional sortOrder As En.Dx.ColumnSortOrder = Nothing,
                                Optional allowSort As En.DefaultBoolean = En.DefaultBoolean.Default) As DxLookUpColumnInfo

            Dim NewCol As New DxLookUpColumnInfo() With {
                .FieldName = fieldName,
                .Caption = caption,
                .Width = width,
                .FormatType = formatType,
                .FormatString = formatString,
                .Visible = visible,
                .Alignment = alignment,
                .SortOrder = sortOrder,
                .AllowSort = allowSort}

            Add(NewCol)

            Return NewCol
        End Function

        Public Sub AssignToRpi(Rpi As RepositoryItemLookUpEdit)

            With Rpi

                ' The update is batched so the editor applies all these settings in one refresh.
                ' AssignToRpiOnlyColumns nests a second Begin/EndUpdate pair inside this one.
                .BeginUpdate()

                .DisplayMember = DisplayMember
                .ValueMember = ValueMember

                .NullText = NullText

                .ShowHeader = ShowHeader
                .AllowNullInput = AllowNullInput

                ' Example: columns 100 and 150 wide give 250. The sum is stored in this list's own
                ' PopupWidth, so later calls reuse 250 instead of recomputing.
                If PopupWidth < 0 Then
                    PopupWidth = Me.Sum(Function(x As DxLookUpColumnInfo) x.Width)
                End If
                .PopupWidth = PopupWidth
                ' Only a positive count overrides the editor's own row count.
                If DropDownRows > 0 Then .DropDownRows = DropDownRows

                AssignToRpiOnlyColumns(Rpi)

                .EndUpdate()

            End With

        End Sub

        Public Sub AssignToRpiOnlyColumns(Rpi As RepositoryItemLookUpEdit)

            With Rpi

                .BeginUpdate()

                With Rpi.Columns

                    ' The columns are cleared first, so repeated calls replace the editor's
                    ' columns instead of appending to them.
                    .Clear()

                    For Each info In Me

                        .Add(info.ToDxLookUpColumnInfo)

                    Next

                End With

                .EndUpdate()

            End With

        End Sub

        Public Shared Function CreateFromRpi(Rpi As RepositoryItemLookUpEdit) As DxLookUpColumnInfoList

            Dim list As New DxLookUpColumnInfoList
            list.AssignFromRpi(Rpi)
            Return list

        End Function

        ''' <summary>
        ''' Columns are appended to whatever this list already holds. CreateFromRpi avoids
        ''' duplicates by starting from an empty list. Rpi.OwnerEdit is dereferenced, so the item
        ''' must belong to an editor.
        ''' </summary>
        Public Sub AssignFromRpi(Rpi As RepositoryItemLookUpEdit)
            With Rpi

                DisplayMember = .DisplayMember
                ValueMember = .ValueMember

                NullText = .NullText

                ShowHeader = .ShowHeader
                AllowNullInput = .AllowNullInput

                Dim LookUpEdit = Rpi.OwnerEdit
                Dim PopupEditForm = LookUpEdit.GetPopupEditForm()

                PopupWidth = PopupEditForm.Width
                Dim ItemHeight As Integer = Rpi.DropDownItemHeight

                ' An item height of 0 falls back to 17 pixels.
                If ItemHeight = 0 Then
                    ItemHeight = 17
                End If
                ' The division is floating point and is converted back to Integer by rounding.
                ' Example: a popup 350 high with an item height of 17 gives 20.59, which becomes
                ' 21 rows.
                DropDownRows = PopupEditForm.Height / ItemHeight

                For Each DxCol As LookUpColumnInfo In Rpi.Columns
                    Dim col As New DxLookUpColumnInfo()
                    col.FromDxLookUpColumnInfo(DxCol)
                    Add(col)
                Next

            End With
        End Sub

        ''' <summary>
        ''' Holds one column as the app's own En enums so it can be serialized, with conversion to
        ''' and from DevExpress LookUpColumnInfo.
        ''' </summary>
        <Serializable()>
        Public Class DxLookUpColumnInfo

            Public Sub New()
                SortOrder = En.Dx.ColumnSortOrder.None
                Visible = True
            End Sub

            Public Property Caption As String

            Public Property SortOrder As En.Dx.ColumnSortOrder

            Public Property Visible As Boolean

            Public Property FieldName As String

            Public Property Alignment As En.Dx.HorzAlignment

            Public Property FormatString As String

            Public Property AllowSort As En.DefaultBoolean

            Public Property Width As Integer

            Public Property MaxWidth As Integer

            Public Property FormatType As En.Dx.FormatType

            Public Function ToDxLookUpColumnInfo() As LookUpColumnInfo

                Dim col = New LookUpColumnInfo()

                col.FieldName = FieldName
                col.Caption = Caption
                col.Width = Width
                col.FormatType = FormatType
                col.FormatString = FormatString
                col.Alignment = Alignment
                col.SortOrder = SortOrder
                col.Visible = Visible

                col.AllowSort = AllowSort

                Return col

            End Function

            Public Sub FromDxLookUpColumnInfo(DxCol As LookUpColumnInfo)
                With DxCol

                    FieldName = .FieldName
                    Caption = .Caption
                    Width = .Width
                    FormatType = .FormatType
                    FormatString = .FormatString
                    Alignment = .Alignment
                    SortOrder = .SortOrder
                    Visible = .Visible

                    AllowSort = .AllowSort


                End With
            End Sub


        End Class

    End Class


    ''' <summary>
    ''' Subscribes a single handler to EditValueChanged on several editors and records each
    ''' subscribed editor in BaseEdits.
    ''' </summary>
    Public Class EventEditValueChangedHelper

        Private Handler As EventHandler

        Public ReadOnly Property BaseEdits As New List(Of BaseEdit)

        Public Sub New(Handler As EventHandler)
            Me.Handler = Handler
        End Sub

        Public Sub New(Handler As EventHandler, BaseEdits As IEnumerable(Of BaseEdit))
            Me.New(Handler)

            For Each BaseEdit In BaseEdits
                AddBaseEdit(BaseEdit)
            Next
        End Sub

        ''' <summary>
        ''' Adding the same editor twice attaches the handler twice and lists the editor twice.
        ''' </summary>
        Public Sub AddBaseEdit(BaseEdit As BaseEdit)
            AddHandler BaseEdit.EditValueChanged, Handler
            Me.BaseEdits.Add(BaseEdit)
        End Sub
    End Class

End Namespace
