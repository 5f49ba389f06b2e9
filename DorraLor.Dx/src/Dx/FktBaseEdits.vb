' Binds DevExpress editors' EditValue to a data source and manages their buttons, read-only state,
' values and tooltips. Binding can start from editors, layout control groups, layout controls or
' layout control items. The editors are gathered through FktLayoutControl and bound through
' FktDataBinding.Bind_Object_To_DataSource, using each editor's Name as the data member when none
' is given. The update mode depends on the editor type: selection-style editors push changes on
' every property change, and all others push on validation. Bindings that come back as Nothing are
' left out of the returned lists.
Imports System.ComponentModel
Imports System.Reflection
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Popup
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraLayout
Imports DorraLor.Extensions
Imports DorraLor.Helpers
Imports DorraLor.WinForms

Namespace Dx

Public Class FktBaseEdits

    Public Shared Function GetDataSourceUpdateModeForControl(Control As Control) As DataSourceUpdateMode
        ' A control that is not a BaseEdit always gets OnValidation. A BaseEdit is decided by the
        ' type of its repository item.
        If GetType(BaseEdit).IsAssignableFrom(Control.GetType) Then Return GetDataSourceUpdateModeForBaseEdit(CType(Control, BaseEdit))
        Return DataSourceUpdateMode.OnValidation
    End Function

    Public Shared Function GetDataSourceUpdateModeForBaseEdit(BaseEdit As BaseEdit) As DataSourceUpdateMode
        Return GetDataSourceUpdateModeForRepositoryItem(BaseEdit.Properties)
    End Function

    Public Shared Function GetDataSourceUpdateModeForRepositoryItem(RepositoryItem As RepositoryItem) As DataSourceUpdateMode
        Dim Typ = RepositoryItem.GetType
        ' Each listed Case has an empty body, so a match drops out of the Select and reaches the
        ' OnPropertyChanged return. Only Case Else returns OnValidation. IsAssignableFrom also
        ' matches subclasses, so a RepositoryItemCheckEdit gives OnPropertyChanged and a
        ' RepositoryItemTextEdit gives OnValidation.
        Select Case True
            Case GetType(RepositoryItemGridLookUpEditBase).IsAssignableFrom(Typ)
            Case GetType(RepositoryItemLookUpEdit).IsAssignableFrom(Typ)
            Case GetType(RepositoryItemGridLookUpEdit).IsAssignableFrom(Typ)
            Case GetType(RepositoryItemCheckEdit).IsAssignableFrom(Typ)
            Case GetType(RepositoryItemToggleSwitch).IsAssignableFrom(Typ)
            Case GetType(RepositoryItemRadioGroup).IsAssignableFrom(Typ)
            Case GetType(RepositoryItemColorEdit).IsAssignableFrom(Typ)
            Case GetType(RepositoryItemImageComboBox).IsAssignableFrom(Typ)
            Case GetType(RepositoryItemTreeListLookUpEdit).IsAssignableFrom(Typ)
            Case Else
                Return DataSourceUpdateMode.OnValidation
        End Select
        Return DataSourceUpdateMode.OnPropertyChanged
    End Function

    Public Shared Function BindBaseEditsToObject(BaseEdits As IEnumerable(Of BaseEdit), DataSource As Object) As List(Of Binding)
        Dim ListOfBindingInfo As New List(Of Binding)
        For Each Be In BaseEdits
            Dim DSUpdMode = GetDataSourceUpdateModeForBaseEdit(Be)
            Dim Bindung = BindBaseEditToDataSource(Be, DataSource, Be.Name)
            ' When no binding comes back, the editor's EditValue is set to Nothing and the editor
            ' is left out of the list. Only bindings that are not Nothing are returned.
            If IsNothing(Bindung) Then
                Be.EditValue = Nothing
            Else
                ListOfBindingInfo.Add(Bindung)
            End If
        Next
        Return ListOfBindingInfo
    End Function

    Public Shared Function BindBaseEditToObject(BaseEdit As BaseEdit, DataSource As Object) As Binding
        Return BindBaseEditToDataSource(BaseEdit, DataSource, BaseEdit.Name)
    End Function

    Public Shared Function BindBaseEditToObject(BaseEdit As BaseEdit, DataSource As Object, DataMember As String) As Binding
        ' An empty DataMember falls back to the editor's name inside BindBaseEditToDataSource.
        Return BindBaseEditToDataSource(BaseEdit, DataSource, DataMember)
    End Function

    ''' <summary>
    ''' Bindet alle BaseEdits der LayoutControlGroups an 'DataSource'.
    ''' </summary>
    ''' <param name="LayoutControlGroups">The DevExpress layout control group objects for which you want to bind its child controls.</param>
    ''' <param name="DataSource">
    ''' An object representing the data source.
    ''' </param>
    Public Shared Function BindLayoutControlGroupsToDataSource(
                                                              DataSource As Object,
                                                              LayoutControlGroups As IEnumerable(Of LayoutControlGroup),
                                                              InclSubItems As Boolean) As List(Of Binding)

        ' The editors are collected by FktLayoutControl, with InclSubItems passed straight
        ' through. They are then bound by name through BindBaseEditsToObject.
        Dim BaseEdits = FktLayoutControl.GetAllBaseEditsInLayoutControlGroups(LayoutControlGroups, InclSubItems)
        Return BindBaseEditsToObject(BaseEdits, DataSource)

    End Function

    Public Shared Function BindLayoutControlGroupToDataSource(
                                                              DataSource As Object,
                                                              LayoutControlGroup As LayoutControlGroup,
                                                              InclSubItems As Boolean) As List(Of Binding)

        Return BindLayoutControlGroupsToDataSource(DataSource, {LayoutControlGroup}, InclSubItems)

    End Function

    Public Shared Function BindLayoutControlsToDataSource(
        DataSource As Object,
        LayoutControls As IEnumerable(Of LayoutControl)) As List(Of Binding)

        ' Delegates to the generic overload with BaseEdit as the control type.
        Return BindLayoutControlsToDataSource(Of BaseEdit)(DataSource, LayoutControls)

    End Function

    Public Shared Function BindLayoutControlsToDataSource(Of T As Windows.Forms.Control)(
        DataSource As Object,
        LayoutControls As IEnumerable(Of LayoutControl)) As List(Of Binding)


        Dim Controls As New List(Of T)

        Dim LCIs As List(Of LayoutControlItem) = FktLayoutControl.GetAllLayoutControlItemsInLayoutControls(LayoutControls)

        ' The layout items are gathered from all the given layout controls and bound as one flat
        ' set.
        Return BindLayoutControlItemsToDataSource(Of T)(DataSource, LCIs.ToArray)

    End Function

    Public Shared Function BindLayoutControlItemsToDataSource(Of T As Windows.Forms.Control)(
       DataSource As Object,
       LayoutControlItems As IEnumerable(Of LayoutControlItem)) As List(Of Binding)

        Dim result As New List(Of Binding)
        Dim Controls As List(Of T) = FktLayoutControl.GetAllControlsInLayoutControlItems(Of T)(LayoutControlItems)

        For Each Ctrl As Windows.Forms.Control In Controls

            ' TryCast gives Nothing for a control that is not a BaseEdit, which sends it to the
            ' name-based binding branch. A BaseEdit is bound on EditValue to the member named like
            ' the editor.
            Dim BE = TryCast(Ctrl, BaseEdit)

            Dim Binding As Binding

            If Nothing Is BE Then
                'Wegen CheckedComboBox
                Binding = FktDataBinding.Bind_Control_To_DataSource_LautName(Ctrl, DataSource)
            Else
                Binding = BindBaseEditToObject(BE, DataSource)
            End If

            ' Nothing results are dropped, so the list holds only the bindings that were created.
            If IsNothing(Binding) = False Then result.Add(Binding)

        Next

        Return result

    End Function

    ''' <summary>
    ''' ReadOnly is set on the editor's repository properties. When AuchEnablen is True, Enabled is
    ''' also set to the opposite of ReadOnly, so ReadOnly True gives Enabled False. When AuchEnablen
    ''' is False, Enabled is left as it is.
    ''' </summary>
    Public Shared Sub Set_ReadOnly([ReadOnly] As Boolean, BEs As IEnumerable(Of BaseEdit), AuchEnablen As Boolean)

        For Each Be In BEs
            Be.Properties.ReadOnly = [ReadOnly]
            If AuchEnablen Then Be.Enabled = Not [ReadOnly]
        Next

    End Sub

    ''' <summary>
    ''' Erzeugt einen neuen EditorButton mit allen üblichen Einstellungen, wie Image, Tooltip, ...
    ''' Für Button vom Typ 'DevExpress.XtraEditors.Controls.EditorButton/DropDown/Combo' 
    ''' </summary>
    Public Shared Function Create_EditorButton(
                    caption As String,
                    Optional tag As Object = Nothing,
                    Optional image As Image = Nothing,
                    Optional toolTip As String = "",
                    Optional kind As ButtonPredefines = ButtonPredefines.Glyph,
                    Optional imageLocation As ImageLocation = ImageLocation.MiddleCenter,
                    Optional width As Integer = -1,
                    Optional enabled As Boolean = True,
                    Optional visible As Boolean = True,
                    Optional isLeft As Boolean = False) As EditorButton

        ' Delegates to the generic overload with the plain EditorButton type.
        Return Create_EditorButton(Of EditorButton)(caption, tag, image, toolTip, kind, imageLocation, width, enabled, visible, isLeft)

    End Function

    Public Shared Function Create_EditorButton(Of T As {New, EditorButton})(
                    caption As String,
                    Optional tag As Object = Nothing,
                    Optional image As Image = Nothing,
                    Optional toolTip As String = "",
                    Optional kind As ButtonPredefines = ButtonPredefines.Glyph,
                    Optional imageLocation As ImageLocation = ImageLocation.MiddleCenter,
                    Optional width As Integer = -1,
                    Optional enabled As Boolean = True,
                    Optional visible As Boolean = True,
                    Optional isLeft As Boolean = False) As T

        ' Kind, caption, width, enabled, visible and left placement are set in the initializer.
        ' Image, image location, tag and tooltip are set afterwards through ImageOptions and the
        ' plain properties. The width is passed through unchanged, including the default -1.
        Dim result As New T() With {
                        .Kind = kind,
                        .Caption = caption,
                        .Width = width,
                        .Enabled = enabled,
                        .Visible = visible,
                        .IsLeft = isLeft
                    }

        With result
            .ImageOptions.Image = image
            .ImageOptions.Location = imageLocation
            .Tag = tag
            .ToolTip = toolTip
        End With

        Return result

    End Function

    Public Shared Function Hole_EditorButton_MitTag(Buttons As EditorButtonCollection,
                                                    Tag As String) As EditorButton

        ' Returns the first button whose Tag, turned into a string, equals the given Tag, so a
        ' button tag of 5 matches "5". Buttons without a Tag are skipped. A Nothing Tag never
        ' matches, so the loop ends and the function returns Nothing.
        For Each but As EditorButton In Buttons
            If Tag IsNot Nothing Then
                If but.Tag IsNot Nothing AndAlso but.Tag.ToString = Tag Then Return but
            End If
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Returns the first button, in collection order, that is of type T or a subclass of it. It
    ''' returns Nothing when no button fits.
    ''' </summary>
    Public Shared Function Hole_EditorButton_MitType(Of T As EditorButton)(Buttons As EditorButtonCollection) As T

        Dim Typ As Type = GetType(T)

        For Each but As EditorButton In Buttons
            If Typ.IsAssignableFrom(but.GetType) Then
                Return CType(but, T)
            End If
        Next

        Return Nothing

    End Function

    Public Shared Function Hole_BaseEditName_Fuer_TypSystem(TypSystem As Type) As String

        ' A length of -1 counts as memo in LaengeIsMemo, so a string type without a length maps to
        ' MemoEdit.
        Return Hole_BaseEditName_Fuer_TypSystem(TypSystem, -1)

    End Function

    ''' <summary>
    ''' Only lengths from 1 to 255 count as short text. Zero, negative numbers and anything from 256
    ''' up count as memo, so 255 gives False while 256 and -1 give True.
    ''' </summary>
    Private Shared ReadOnly Property LaengeIsMemo(Laenge As Integer) As Boolean
        Get
            If 0 < Laenge AndAlso Laenge < 256 Then Return False
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Ermittelt den Namen des entsprechendes BaseEdits.
    ''' Unabhängig davon, ob das BaseEdit schon existiert.
    ''' </summary>
    Public Shared Function Hole_BaseEditName_Fuer_TypSystem(TypSystem As Type, Laenge As Integer) As String

        If Not TypSystem Is Nothing Then

            ' The checks run in order and the first match wins. For example, String with Laenge 50
            ' gives TextEdit, String with Laenge 300 gives MemoEdit, and Guid is also shown as
            ' TextEdit.
            Select Case True
                Case TypSystem.IsString : If LaengeIsMemo(Laenge) Then Return "MemoEdit" Else Return "TextEdit"
                Case TypSystem.IsNumeric : Return "SpinEdit"
                Case TypSystem Is GetType(Boolean) : Return "CheckEdit"
                Case TypSystem Is GetType(Date) : Return "DateEdit"
                Case TypSystem Is GetType(TimeSpan) : Return "TimeSpanEdit"
                Case TypSystem Is GetType(Guid) : Return "TextEdit"
            End Select

        End If

        ' A Nothing type, or any type not listed above, gives an empty string.
        Return ""

    End Function

    Public Shared Function Hole_BaseEditName_Fuer_DbType(DbType As DbType) As String

        Select Case DbType
            Case System.Data.DbType.AnsiString
            Case System.Data.DbType.Binary
            Case System.Data.DbType.Byte
            Case System.Data.DbType.Boolean
            Case System.Data.DbType.Currency
            Case System.Data.DbType.Date
            Case System.Data.DbType.DateTime
            Case System.Data.DbType.Decimal
            Case System.Data.DbType.Double
            Case System.Data.DbType.Guid
            Case System.Data.DbType.Int16
            Case System.Data.DbType.Int32
            Case System.Data.DbType.Int64
            Case System.Data.DbType.Object
            Case System.Data.DbType.SByte
            Case System.Data.DbType.Single
            Case System.Data.DbType.String
            Case System.Data.DbType.Time
            Case System.Data.DbType.UInt16
            Case System.Data.DbType.UInt32
            Case System.Data.DbType.UInt64
            Case System.Data.DbType.VarNumeric
            Case System.Data.DbType.AnsiStringFixedLength
            Case System.Data.DbType.StringFixedLength
            Case System.Data.DbType.Xml
            Case System.Data.DbType.DateTime2
            Case System.Data.DbType.DateTimeOffset
        End Select

        Return ""

    End Function

    Public Shared Sub Clear_BaseEdits(BEs As IEnumerable(Of BaseEdit))

        ' Clearing writes DBNull.Value rather than Nothing, and validates each editor the same way
        ' the general setter does.
        Set_EditValue_To_BaseEdits(DBNull.Value, BEs)

    End Sub

    Public Shared Sub Set_EditValue_To_BaseEdits(EditValue As Object, BEs As IEnumerable(Of BaseEdit))

        For Each Be In BEs
            Be.EditValue = EditValue
            ' DoValidate runs the editor's validation right after each assignment, so bindings
            ' that use OnValidation can write the new value back to the data source.
            Be.DoValidate()
        Next

    End Sub

    Public Shared Sub SetToolTip(Comp As Component, ToolTip As String)

        Dim CompTyp = Comp.GetType

        ' Only BaseControl descendants receive the tooltip. Any other component is left unchanged.
        Select Case True
            Case GetType(BaseControl).IsAssignableFrom(CompTyp)
                CType(Comp, BaseControl).ToolTip = ToolTip
        End Select

    End Sub

    ''' <summary>
    ''' Bestimmt den Namen eines BaseEdits für die Suche in Datenstrukturen.
    ''' </summary>
    Public Shared Function GetBindingInfoName(BaseEdit As BaseEdit, ModeFindControl As En.ModeFindControl) As String

        ' Auto tries the bound member first and falls back to the control name when there is no
        ' EditValue binding or the bound field is empty. For example, an editor named txtOrt bound
        ' to Ort gives "Ort", while an unbound one gives "txtOrt".
        Select Case ModeFindControl
            Case En.ModeFindControl.Auto
                Dim Res = GetBindingInfoName(BaseEdit, En.ModeFindControl.BoundedMemberdName)
                If Res = "" Then Res = GetBindingInfoName(BaseEdit, En.ModeFindControl.Name)
                Return Res
            Case En.ModeFindControl.Name
                Return BaseEdit.Name
            Case En.ModeFindControl.BoundedMemberdName
                ' Only the binding on the EditValue property is looked at. Bindings on other
                ' properties are ignored, and no binding at all gives the empty string.
                Dim BI As Binding = BaseEdit.DataBindings.FindBindingForPropertyName("EditValue")
                If Not BI Is Nothing Then Return BI.BindingMemberInfo.BindingField
        End Select

        Return ""

    End Function

    ''' <summary>
    ''' Bindet die 'EditValue'-Eigenschaft des BaseEdits an 'DataSource'.
    ''' DataMember wird auf die Eigenschaft BaseEdit.Name gesetzt
    ''' </summary>
    Public Shared Function BindBaseEditToDataSource(BaseEdit As BaseEdit,
                                                  DataSource As Object) As Binding
        ' The empty member makes the three-argument overload fall back to the editor's name.
        Return BindBaseEditToDataSource(BaseEdit, DataSource, "")
    End Function

    ''' <summary>
    ''' Bindet die 'EditValue'-Eigenschaft des BaseEdits an 'DataSource'.
    ''' </summary>
    Public Shared Function BindBaseEditToDataSource(BaseEdit As BaseEdit,
                                                  DataSource As Object,
                                                  DataMember As String) As Binding

        ' The empty-member fallback has to run before the binding is created, because the binding
        ' takes its field from DataMember.
        If DataMember = "" Then DataMember = BaseEdit.Name

        ' The update mode comes from the editor's repository item type, through
        ' GetDataSourceUpdateModeForRepositoryItem.
        Dim UpdMode = GetDataSourceUpdateModeForBaseEdit(BaseEdit)
        Return FktDataBinding.Bind_Object_To_DataSource(BaseEdit, "EditValue", DataSource, DataMember, UpdMode, "")

    End Function

    ''' <summary>
    ''' Bindet die 'EditValue'-Eigenschaft des BaseEdits an 'DataSource'.
    ''' </summary>
    Public Shared Function BindBaseEditToDataSource(BaseEdit As BaseEdit,
                                                  DataSource As Object,
                                                  DataMember As String,
                                                  DataSourceUpdateMode As DataSourceUpdateMode) As Binding

        ' The member and update mode are used exactly as the caller gives them, with no fallback
        ' to the editor name.
        Return FktDataBinding.Bind_Object_To_DataSource(BaseEdit, "EditValue", DataSource, DataMember, DataSourceUpdateMode, "")

    End Function

    ''' <summary>
    ''' Bindet die 'EditValue'-Eigenschaft eines alle BaseEdits eines LayoutControlGroups an 'DataSource'.
    ''' </summary>
    Public Shared Function BindBaseEditsInLayoutControlGroupToDataSource(LayoutControlGroup As LayoutControlGroup, DataSource As Object, InclSubItems As Boolean) As List(Of Binding)

        Return BindBaseEditsInLayoutControlGroupsToDataSource({LayoutControlGroup}, DataSource, InclSubItems)

    End Function

    ''' <summary>
    ''' Bindet die 'EditValue'-Eigenschaft eines alle BaseEdits eines LayoutControlGroups an 'DataSource'.
    ''' </summary>
    Public Shared Function BindBaseEditsInLayoutControlGroupsToDataSource(LayoutControlGroups As IEnumerable(Of LayoutControlGroup), DataSource As Object, InclSubItems As Boolean) As List(Of Binding)

        Dim ListOfBindingInfo As New List(Of Binding)

        Dim LayoutControlItems = FktLayoutControl.GetAllLayoutControlItemsInLayoutControlGroups(LayoutControlGroups, InclSubItems)

        ' Each layout item is bound on its own. Items whose control is not a BaseEdit return
        ' Nothing and are skipped.
        For Each LayoutControlItem In LayoutControlItems
            Dim Binding As Binding = BindBaseEditsInLayoutControlItemToDataSource(LayoutControlItem, DataSource)
            If Not Binding Is Nothing Then ListOfBindingInfo.Add(Binding)
        Next

        Return ListOfBindingInfo

    End Function

    ''' <summary>
    ''' Bindet die 'EditValue'-Eigenschaft eines BaseEdits eines LayoutControlItems an 'DataSource'.
    ''' </summary>
    Public Shared Function BindBaseEditsInLayoutControlItemToDataSource(LayoutControlItem As LayoutControlItem, DataSource As Object) As Binding

        ' A Nothing item, or an item whose control is not a BaseEdit, gives Nothing.
        If LayoutControlItem IsNot Nothing Then

            Dim Be = TryCast(LayoutControlItem.Control, BaseEdit)

            If Be IsNot Nothing Then

                Dim UpdateMode = DataSourceUpdateMode.OnValidation
                Dim Typ = Be.GetType

                ' This path picks the update mode from the editor control type using its own short
                ' list, not from the repository item. A ColorEdit, for example, binds OnValidation
                ' here but OnPropertyChanged through BindBaseEditToDataSource.
                Select Case True
                    Case GetType(CheckEdit).IsAssignableFrom(Typ) : UpdateMode = DataSourceUpdateMode.OnPropertyChanged
                    Case GetType(ToggleSwitch).IsAssignableFrom(Typ) : UpdateMode = DataSourceUpdateMode.OnPropertyChanged
                    Case GetType(LookUpEdit).IsAssignableFrom(Typ) : UpdateMode = DataSourceUpdateMode.OnPropertyChanged
                    Case GetType(RadioGroup).IsAssignableFrom(Typ) : UpdateMode = DataSourceUpdateMode.OnPropertyChanged
                End Select

                ' Here the data member is always the editor's Name.
                Return FktDataBinding.Bind_Object_To_DataSource(Be, "EditValue", DataSource, Be.Name, UpdateMode, "")

            End If

        End If

        Return Nothing

    End Function

    Public Shared Function Hole_PopupForm(GridLookUpEdit As GridLookUpEdit) As PopupGridLookUpEditForm

        ' PopupForm is a non-public instance property declared on PopupBaseEdit, so it is read
        ' through reflection. TryCast gives Nothing when the value is not a
        ' PopupGridLookUpEditForm.
        Dim Prop As PropertyInfo = GetType(PopupBaseEdit).GetProperty("PopupForm", BindingFlags.Instance Or BindingFlags.NonPublic)

        Return TryCast(Prop.GetValue(GridLookUpEdit), PopupGridLookUpEditForm)

    End Function

End Class
End Namespace
