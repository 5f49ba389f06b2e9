' Captures a DevExpress grid column's layout and format settings into a serializable snapshot and
' writes them back onto the same column. The constructor reads from the column once, and
' AssignToDxColumn later pushes the edited values back. Format values go through the column's
' repository editor when it has one. The Visible and VisibleIndex setters keep each other
' consistent: a negative index means hidden, hiding sets the index to -1, and showing a column
' that has a negative index moves it to 1000.
Imports DorraLor.Attr.Daten
Imports DevExpress.XtraGrid.Columns
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations

Namespace Dx.Controls.Grid.Helpers
<Serializable>
Public Class ColumnValue
    Public Property DxColumn As GridColumn
    ''' <summary>
    ''' wird benutzt um die Defaults zu holen
    ''' </summary>
    ''' <param name="DxColumn"></param>
    Friend Sub New(ByVal DxColumn As GridColumn)
        Me.DxColumn = DxColumn
        ' The snapshot is taken only here, so later changes to the column show up only in a new
        ' instance.
        AssignFromDxColumn()
    End Sub
    Private Sub AssignFromDxColumn()
        AbsoluteIndex = DxColumn.AbsoluteIndex
        Name = DxColumn.Name
        FieldName = DxColumn.FieldName
        Caption = DxColumn.Caption
        Dim ColumnEdit As DevExpress.XtraEditors.Repository.RepositoryItem = DxColumn.ColumnEdit
        ' Format values are read from the editor when the column has one. Otherwise the display
        ' format is read from the column itself, and the edit format keeps its defaults.
        If ColumnEdit IsNot Nothing Then
            With ColumnEdit
                EditFormatType = .EditFormat.FormatType
                EditFormatString = .EditFormat.FormatString
                DisplayFormatType = .DisplayFormat.FormatType
                DisplayFormatString = .DisplayFormat.FormatString
            End With
        Else
            DisplayFormatType = DxColumn.DisplayFormat.FormatType
            DisplayFormatString = DxColumn.DisplayFormat.FormatString
        End If
        ' Visible is copied before VisibleIndex. For a visible column at index 2, Visible=True
        ' first leaves the default index 0 alone, and then the real index 2 is stored.
        Width = DxColumn.Width
        Fixed = DxColumn.Fixed
        Visible = DxColumn.Visible
        VisibleIndex = DxColumn.VisibleIndex
        FixedWidth = DxColumn.OptionsColumn.FixedWidth
    End Sub
    ''' <summary>
    ''' setzt Property in DxColumn
    ''' </summary>
    Public Sub AssignToDxColumn()
        DxColumn.Caption = Caption
        Dim ColumnEdit As DevExpress.XtraEditors.Repository.RepositoryItem = DxColumn.ColumnEdit
        ' Without an editor, only the column's own display format is written, and the edit format
        ' values are ignored.
        If ColumnEdit IsNot Nothing Then
            With ColumnEdit
                .EditFormat.FormatType = EditFormatType
                .EditFormat.FormatString = EditFormatString
                .DisplayFormat.FormatType = DisplayFormatType
                .DisplayFormat.FormatString = DisplayFormatString
                ' For text editors with a non-empty edit format, that string also becomes the edit
                ' mask, and the mask is kept from replacing the display format. VB string
                ' comparison treats Nothing like "", so Nothing skips this too.
                If TypeOf (ColumnEdit) Is DevExpress.XtraEditors.Repository.RepositoryItemTextEdit Then
                    If EditFormatString <> "" Then
                        CType(ColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).Mask.EditMask = EditFormatString
                        CType(ColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).UseMaskAsDisplayFormat = False
                    End If
                End If
            End With
        End If
        ' The display format is also set on the column itself, even when an editor already
        ' received it.
        DxColumn.DisplayFormat.FormatString = DisplayFormatString
        DxColumn.DisplayFormat.FormatType = DisplayFormatType
        DxColumn.Width = Width
        DxColumn.Fixed = Fixed
        ' The snapshot's Visible and VisibleIndex are already consistent, so a hidden column
        ' always carries index -1 here.
        DxColumn.Visible = Visible
        DxColumn.VisibleIndex = VisibleIndex
        DxColumn.OptionsColumn.FixedWidth = FixedWidth
    End Sub

    ''' <summary>
    ''' The ShortName texts contain a literal backslash-n, because VB strings have no escape
    ''' sequences.
    ''' </summary>
    <ColumnInfo>
    <Display(Name:="Spaltenindex", ShortName:="Spalten\nIndex", Description:="")>
    <[ReadOnly](True)>
    Public Property AbsoluteIndex As Integer

    ''' <summary>
    ''' Name, FieldName and AbsoluteIndex are read-only and are never written back by
    ''' AssignToDxColumn, so they only identify the column.
    ''' </summary>
    <ColumnInfo>
    <Display(Name:="Spaltenname", Description:="")>
    <[ReadOnly](True)>
    Public Property Name As String

    <ColumnInfo>
    <Display(Name:="Feldname", Description:="")>
    <[ReadOnly](True)>
    Public Property FieldName As String

    <ColumnInfo>
    <Display(Name:="Überschrift", Description:="")>
    <GridColumnInfo(FixedWidth:=False)>
    Public Property Caption As String

    ''' <summary>
    ''' This is filled only from an editor. Without one, it keeps the enum default and the edit
    ''' format string stays Nothing.
    ''' </summary>
    <ColumnInfo>
    <Display(Name:="", ShortName:="Edit\nFormat\nType", Description:="")>
    Public Property EditFormatType As DevExpress.Utils.FormatType

    <ColumnInfo>
    <Display(Name:="", ShortName:="Edit\nFormat\nString", Description:="")>
    Public Property EditFormatString As String

    <ColumnInfo>
    <Display(Name:="", ShortName:="Anzeige\nFormat\nType", Description:="")>
    Public Property DisplayFormatType As DevExpress.Utils.FormatType

    <ColumnInfo>
    <Display(Name:="", ShortName:="Anzeige\nFormat\nString", Description:="")>
    Public Property DisplayFormatString As String

    <ColumnInfo>
    <Display(Name:="Breite", Description:="")>
    Public Property Width As Integer

    <ColumnInfo>
    <Display(Name:="Fixieren", Description:="")>
    Public Property Fixed As FixedStyle

    ''' <summary>
    ''' Has no ColumnInfo attribute. It is exposed for editing through Anpassen in inverted form.
    ''' </summary>
    Public Property FixedWidth As Boolean

    <ColumnInfo>
    <Display(Name:="SichtbarIndex", ShortName:="Sicht\nIndex", Description:="")>
    Public Property VisibleIndex As Integer
        Get
            Return _VisibleIndex
        End Get
        Set(ByVal value As Integer)
            ' The early exit ends the mutual calls between the two setters. For example, setting
            ' -1 on a visible column sets Visible=False, whose setter sets -1 again, and that call
            ' returns here.
            If _VisibleIndex = value Then Exit Property
            _VisibleIndex = value
            ' Index 0 counts as visible, and only negative values hide the column.
            Me.Visible = If(_VisibleIndex < 0, False, True)
        End Set
    End Property
    Private _VisibleIndex As Integer

    <ColumnInfo>
    <Display(Name:="Sichtbar", ShortName:="sicht\nbar", Description:="")>
    Public Property Visible As Boolean
        Get
            Return _Visible
        End Get
        Set(ByVal value As Boolean)
            If _Visible = value Then Exit Property
            _Visible = value
            If _Visible Then
                ' A column shown while its index is negative gets index 1000. The resulting
                ' Visible=True call then stops at the unchanged check.
                If VisibleIndex < 0 Then VisibleIndex = 1000
            Else
                VisibleIndex = -1
            End If
        End Set
    End Property
    Private _Visible As Boolean

    <ColumnInfo>
    <Display(Name:="Anpassen", ShortName:="Breite\nanpassen", Description:="")>
    Public Property Anpassen As Boolean
        Get
            ' Anpassen is always the inverse of FixedWidth and stores nothing of its own.
            Return Not Me.FixedWidth
        End Get
        Set(ByVal value As Boolean)
            Me.FixedWidth = Not value
        End Set
    End Property
End Class
End Namespace
