' Builds DevExpress repository items (in-place editors) for a column from the column info carried
' in a RepositoryItemCreatingEventArgs. Each public Check function tries one kind of column,
' writes any editor it builds into e.RepositoryItem and returns whether an editor is now set. Enum
' and nullable-enum columns get a lookup from FktRpiLookUp, Color columns get a color editor, and
' the remaining columns are driven by a RepositoryItemAttribute. CreateRepositoryItem dispatches
' on the attribute's concrete type through CheckHelper, and the Assign methods copy the
' attribute's settings onto the new editor.
Imports System.ComponentModel.DataAnnotations
Imports DevExpress.XtraEditors.Repository
Imports DorraLor.Attributes
Imports DorraLor.En
Imports DorraLor.Dx.Components
Imports DorraLor.Dx
Imports DorraLor.Extensions
Imports DorraLor.Interfaces
Imports System.Reflection
Imports System.Drawing

Public Class FktRepositoryItems

#Region " Basisfunktionen für das FktColumnInfoRepositoryItem - Create -Ereignis "

#Region " Basis "

    '''<summary> Aufruf innerhalb FktColumnInfoRepositoryItem.Create(args) </summary>
    Public Shared Function CheckRepositoryItemEnum(e As FktColumnInfoRepositoryItem.RepositoryItemCreatingEventArgs) As Boolean
        ' Proceed stays True, so each Case compares True with its condition and only the first
        ' condition that holds runs.
        Dim Proceed As Boolean = True
        Select Case True
            ' Plain enums are tested before nullable ones, so a type matches at most one branch.
            Case Proceed = e.ColumnInfo.DataType.IsEnum
                CreateRpiEnum(e.ColumnInfo.DataType, e, TypEnumInLookUp.IntValueAtFirst)
            Case Proceed = e.ColumnInfo.DataType.IsNullableEnum
                ' The enum inside Nullable(Of T) is passed, so the lookup lists the enum's members
                ' rather than the nullable wrapper.
                Dim TypEnum = e.ColumnInfo.DataType.GetUnderlyingTypeFromNullableOf
                CreateRpiEnum(TypEnum, e, TypEnumInLookUp.IntValueAtFirst)
        End Select
        ' This is also True when e.RepositoryItem was already set before the call, even if the
        ' type is not an enum.
        Return e.RepositoryItem IsNot Nothing
    End Function
    Friend Shared Sub CreateRpiEnum(TypEnum As System.Type, e As FktColumnInfoRepositoryItem.RepositoryItemCreatingEventArgs, TypEnumInLookUp As TypEnumInLookUp)
        ' With HideTextEditor the user cannot type in the editor and can only pick from the list.
        e.RepositoryItem = FktRpiLookUp.Create_LoUp_Enum(TypEnum, DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor, TypEnumInLookUp)
    End Sub

    Public Shared Function CheckRepositoryItemColor(e As FktColumnInfoRepositoryItem.RepositoryItemCreatingEventArgs) As Boolean
        Const Proceed As Boolean = True
        Select Case True
            Case Proceed = (e.ColumnInfo.DataType Is GetType(Color))
                Dim Rpi As New RepositoryItemColorEdit
                e.RepositoryItem = Rpi
                ' Centering applies only when the editor is meant for a grid column; other uses
                ' keep the default alignment.
                If e.IsForColumn Then
                    Rpi.ColorAlignment = DevExpress.Utils.HorzAlignment.Center
                End If
        End Select
        Return e.RepositoryItem IsNot Nothing
    End Function

#End Region

#Region " Attributs "

    Public Shared Function CheckRepositoryItemAttributs(e As FktColumnInfoRepositoryItem.RepositoryItemCreatingEventArgs) As Boolean
        ' Only the first RepositoryItemAttribute in AllAttributes is used; any later ones are
        ' ignored.
        For Each Att In e.ColumnInfo.AllAttributes
            Dim RpiAtt As RepositoryItemAttribute = TryCast(Att, RepositoryItemAttribute)
            If RpiAtt IsNot Nothing Then
                ' The loop also ends when CreateRepositoryItem returns Nothing for an unhandled
                ' attribute type, and in that case the fallback below still runs.
                e.RepositoryItem = CreateRepositoryItem(RpiAtt)
                Exit For
            End If
        Next
        If e.RepositoryItem Is Nothing Then
            ' The fallback applies only when the property's type implements IHasRepositoryItem.
            If GetType(IHasRepositoryItem).IsAssignableFrom(e.ColumnInfo.PropertyInfo.PropertyType) Then
                ' A throwaway instance is created only to ask it for its attribute, so the
                ' property type needs a public parameterless constructor or Activator throws.
                Dim IHasRpiAtt = DirectCast(Activator.CreateInstance(e.ColumnInfo.PropertyInfo.PropertyType), IHasRepositoryItem)
                Dim Att As RepositoryItemAttribute = IHasRpiAtt.GetRepositoryItemAttribute()
                ' If the instance returns Nothing, no cast in CreateRepositoryItem matches and no
                ' editor is set.
                e.RepositoryItem = CreateRepositoryItem(Att)
            End If
        End If
        Return e.RepositoryItem IsNot Nothing
    End Function
    ''' <summary>
    ''' Returns Nothing when the attribute is Nothing or is none of the three handled types.
    ''' </summary>
    Public Shared Function CreateRepositoryItem(Att As RepositoryItemAttribute) As RepositoryItem
        Dim CheckHelper As New CheckHelper
        Dim Proceed As Boolean = True
        ' The checks run in order and the first successful TryCast wins, so the order matters if
        ' one attribute type derives from another.
        Select Case True
            Case Proceed = CheckLookUpEdit(Att, CheckHelper)
            Case Proceed = CheckComboBoxEdit(Att, CheckHelper)
            Case Proceed = CheckGridLookUpEdit(Att, CheckHelper)
        End Select
        Return CheckHelper.Rpi
    End Function

#Region " Lookup-Edit "

    Private Shared Function CheckLookUpEdit(Att As RepositoryItemAttribute, CheckHelper As CheckHelper) As Boolean
        Dim Att_LookUp As RepositoryItemLookUpAttribute = TryCast(Att, RepositoryItemLookUpAttribute)
        If Att_LookUp IsNot Nothing Then
            CheckHelper.Rpi = New RepositoryItemLookUpEdit
            AssignLookUpEdit(Att_LookUp, CheckHelper.Rpi)
        End If
        Return Att_LookUp IsNot Nothing
    End Function
    ''' <summary>
    ''' This method is public, so it can also reconfigure an existing lookup editor; a Nothing
    ''' attribute leaves it untouched.
    ''' </summary>
    Public Shared Sub AssignLookUpEdit(Att As RepositoryItemLookUpAttribute, Rpi As RepositoryItemLookUpEdit)
        Dim LookUpAtt = Att
        If LookUpAtt IsNot Nothing Then
            Dim LookUpInfo = LookUpAtt.LookUpInfos
            Dim LookUpLinkFieldsLengthSum As Integer = 0
            With Rpi
                ' BeginUpdate and EndUpdate wrap all the changes so the editor applies them as one
                ' batch.
                .BeginUpdate()
                .DisplayMember = LookUpInfo.DisplayMember
                .ValueMember = LookUpInfo.ValueMember
                .ShowHeader = LookUpInfo.ShowHeader
                ' A single column never shows a header, whatever ShowHeader says.
                If LookUpInfo.LookUpFelder.Count < 2 Then
                    .ShowHeader = False
                End If
                .NullText = LookUpInfo.NullText
                Dim LookUpColumnInfoCollection = .Columns
                ' Existing columns are removed first, so repeated calls on the same editor do not
                ' pile up duplicates.
                LookUpColumnInfoCollection.Clear()
                Dim CountColsWithoutWidth As Integer = 0
                For Each LookUpFeld In LookUpInfo.LookUpFelder
                    Dim LookUpFieldInfo As New DevExpress.XtraEditors.Controls.LookUpColumnInfo
                    LookUpColumnInfoCollection.Add(LookUpFieldInfo)
                    With LookUpFieldInfo
                        .FieldName = LookUpFeld.FieldName
                        .Caption = LookUpFeld.Caption
                        .Width = LookUpFeld.Width
                        .FormatType = LookUpFeld.FormatType
                        .FormatString = LookUpFeld.FormatString
                        .SortOrder = LookUpFeld.SortOrder
                        .Alignment = LookUpFeld.Alignment
                        .Visible = True
                        ' Columns without a positive width add nothing to the sum here; each one
                        ' is counted for the default width below.
                        If LookUpFeld.Width > 0 Then
                            .Width = LookUpFeld.Width
                            LookUpLinkFieldsLengthSum += LookUpFeld.Width
                        Else
                            CountColsWithoutWidth += 1
                        End If

                    End With

                Next
                ' Each column without a width is counted as 150. For example, widths 100, 0 and 0
                ' give 100 + 2 * 150 = 400.
                LookUpLinkFieldsLengthSum += CountColsWithoutWidth * 150
                LookUpColumnInfoCollection = Nothing
                If LookUpInfo.PopupWidth < 1 Then
                    ' The computed width is written back into LookUpInfo. A later call with the
                    ' same info keeps that width instead of recomputing it, unless the sum was 0.
                    LookUpInfo.PopupWidth = LookUpLinkFieldsLengthSum
                End If
                .PopupFormSize = New Size(LookUpInfo.PopupWidth, LookUpInfo.PopupHeight)
                ' The handler's only action is to detach itself on the first popup.
                AddHandler Rpi.BeforePopup, AddressOf EhLookUpEditPopup
                ' In any other mode the data source is left as it was, and the caller has to
                ' supply it.
                If Att.GetDataSourceMode = RepositoryItemAttribute.GetDataSourceModeEnum.Create_by_Attribute Then
                    .DataSource = Att.GetDataSource
                End If
                ' The index refers to the columns just built, so it has to be lower than the
                ' number of LookUpFelder.
                If Att.LookUpInfos.SortColumnIndex > -1 Then
                    .SortColumnIndex = Att.LookUpInfos.SortColumnIndex
                    ' This sort order overrides the per-field SortOrder copied in the loop above.
                    .Columns.Item(.SortColumnIndex).SortOrder = Att.LookUpInfos.SortOrder
                End If
                .EndUpdate()
            End With
        End If
    End Sub
    Private Shared Sub EhLookUpEditPopup(Sender As Object, e As System.EventArgs)
        ' DirectCast throws if the sender is not a LookUpEdit.
        Dim LookUpEdit As DevExpress.XtraEditors.LookUpEdit = DirectCast(Sender, DevExpress.XtraEditors.LookUpEdit)
        Dim RepositoryItemLookUpEdit As RepositoryItemLookUpEdit = LookUpEdit.Properties
        RemoveHandler RepositoryItemLookUpEdit.BeforePopup, AddressOf EhLookUpEditPopup
    End Sub
#End Region

#Region " ComboBox-Edit "

    Private Shared Function CheckComboBoxEdit(Att As RepositoryItemAttribute, CheckHelper As CheckHelper) As Boolean
        Dim Att_ComboBox As RepositoryItemComboBoxAttribute = TryCast(Att, RepositoryItemComboBoxAttribute)
        If Att_ComboBox IsNot Nothing Then
            CheckHelper.Rpi = New RepositoryItemComboBox
            AssignComboBoxEdit(Att_ComboBox, CheckHelper.Rpi)
        End If
        Return Att_ComboBox IsNot Nothing
    End Function
    Public Shared Sub AssignComboBoxEdit(Att As RepositoryItemComboBoxAttribute, Rpi As RepositoryItemComboBox)
        Dim ComboBoxAtt = Att
        If ComboBoxAtt IsNot Nothing Then
            Dim ComboBoxInfo = ComboBoxAtt.ComboBoxInfos
            With Rpi
                .BeginUpdate()
                .TextEditStyle = ComboBoxInfo.TextEditStyle
                .NullText = ComboBoxInfo.NullText
                ' Unlike the lookup editor, the popup size is taken as given, with no width
                ' computed from content.
                .PopupFormSize = New Size(ComboBoxInfo.PopupWidth, ComboBoxInfo.PopupHeight)
                AddHandler Rpi.BeforePopup, AddressOf EhComboBoxEditPopup
                ' Items are always cleared; they are refilled only in attribute mode, so any other
                ' mode leaves the list empty.
                .Items.Clear()
                If Att.GetDataSourceMode = RepositoryItemAttribute.GetDataSourceModeEnum.Create_by_Attribute Then
                    .Items.AddRange(Att.GetDataSource)
                End If
                .EndUpdate()
            End With
        End If
    End Sub
    Private Shared Sub EhComboBoxEditPopup(Sender As Object, e As System.EventArgs)
        ' DirectCast throws if the sender is not a ComboBoxEdit.
        Dim ComboBoxEdit As DevExpress.XtraEditors.ComboBoxEdit = DirectCast(Sender, DevExpress.XtraEditors.ComboBoxEdit)
        Dim RepositoryItemComboBox As RepositoryItemComboBox = ComboBoxEdit.Properties
        RemoveHandler RepositoryItemComboBox.BeforePopup, AddressOf EhComboBoxEditPopup

    End Sub

#End Region

#Region " GridLookUp-Edit "

    Private Shared Function CheckGridLookUpEdit(Att As RepositoryItemAttribute, CheckHelper As CheckHelper) As Boolean
        Dim Att_GridLookUp As RepositoryItemGridLookUpAttribute = TryCast(Att, RepositoryItemGridLookUpAttribute)
        If Att_GridLookUp IsNot Nothing Then
            CheckHelper.Rpi = New RepositoryItemGridLookUpEdit
            AssignGridLookUpEdit(Att_GridLookUp, CheckHelper.Rpi)
        End If
        Return Att_GridLookUp IsNot Nothing
    End Function

    Public Shared Sub AssignGridLookUpEdit(Att As RepositoryItemGridLookUpAttribute, Rpi As RepositoryItemGridLookUpEdit)
        Dim GridLookUpAtt = Att
        If GridLookUpAtt IsNot Nothing Then
            Dim GridLookUpInfo = GridLookUpAtt.GridLookUpInfos
            ' All grid-lookup settings come from ToRpi; only the data source is handled here, and
            ' only in attribute mode.
            GridLookUpInfo.ToRpi(Rpi)
            If Att.GetDataSourceMode = RepositoryItemAttribute.GetDataSourceModeEnum.Create_by_Attribute Then
                Rpi.DataSource = Att.GetDataSource
            End If
        End If
    End Sub
#End Region

#End Region

    ''' <summary>
    ''' Carries the editor built by whichever check matched back to CreateRepositoryItem.
    ''' </summary>
    Private Class CheckHelper
        Public Property Rpi As RepositoryItem = Nothing
    End Class
#End Region ' Basisfunktionen

End Class
