' Captures layout settings of a DevExpress tree list and its columns into a serializable model
' that can be edited and written back. Constructing TreeListRestoreModel from a tree list creates
' a PropsTreeList for control-wide options and one ColumnValue per column, and each keeps a
' reference to the control or column it came from. AssignToTreeList later pushes the stored values
' back through those references, columns first and then the control options. ColumnValue couples
' Visible and VisibleIndex so that editing either keeps them consistent, and it exposes FixedWidth
' inverted as Anpassen.
Imports DorraLor.Attr.Daten
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraBars
Imports DevExpress.Utils

Namespace Dx.Controls.TreeList.Helpers

  <Serializable()>
  Public Class TreeListRestoreModel
    ''' <summary>
    ''' The parameterless constructor leaves both properties Nothing, so they must be set before
    ''' AssignToTreeList is called.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal TreeList As DevExpress.XtraTreeList.TreeList)
      PropsTreeList = New PropsTreeList(TreeList)
      ColumnValueLst = New ColumnValueLst
      For Each Col As TreeListColumn In TreeList.Columns
        ColumnValueLst.Add(New ColumnValue(Col))
      Next
    End Sub
    ''' <summary>
    ''' Columns are written before the control-wide options, and each ColumnValue writes to the
    ''' column it was captured from.
    ''' </summary>
    Public Overloads Sub AssignToTreeList()
      For Each lv In ColumnValueLst
        lv.AssignToDxColumn()
      Next
      PropsTreeList.AssignToTreeList()
    End Sub

    Public Property PropsTreeList As PropsTreeList
    Public Property ColumnValueLst As ColumnValueLst

  End Class

  <Serializable()>
  Public Class PropsTreeList

    ''' <summary>
    ''' AssignToTreeList writes to this control, which only the Friend constructor sets.
    ''' </summary>
    Private TreeList As DevExpress.XtraTreeList.TreeList


    Friend Sub New(ByVal TreeList As DevExpress.XtraTreeList.TreeList)
      Me.TreeList = TreeList
      AssignFromTreeList()
    End Sub

    Private Sub AssignFromTreeList()
      RowHeight = TreeList.RowHeight
      ColumnAutoWidth = TreeList.OptionsView.AutoWidth
      ShowAutoFilterRow = TreeList.OptionsView.ShowAutoFilterRow
      ShowFindPanel = TreeList.OptionsFind.AlwaysVisible
    End Sub

    Public Sub AssignToTreeList()
      TreeList.RowHeight = RowHeight
      TreeList.OptionsView.AutoWidth = ColumnAutoWidth
      TreeList.OptionsView.ShowAutoFilterRow = ShowAutoFilterRow
      TreeList.OptionsFind.AlwaysVisible = ShowFindPanel
      ' Besides setting AlwaysVisible, the panel is shown or hidden directly, so its current state
      ' follows the stored flag.
      If ShowFindPanel Then
        TreeList.ShowFindPanel()
      Else
        TreeList.HideFindPanel()
      End If
    End Sub


    <ColumnInfoAttribute()>
    <Display([Name]:="Zeilenhöhe", Description:="")>
    Public Property RowHeight As Integer
    <ColumnInfoAttribute()>
    <Display([Name]:="Spaltenbreite anpassen",
             Description:="wenn True - alle Spalten werden an die View-Gesamt-Breite angepaßt")>
    Public Property ColumnAutoWidth As Boolean
    <ColumnInfoAttribute()>
    <Display([Name]:="zeige Autofilter-Zeile", Description:="")>
    Public Property ShowAutoFilterRow As Boolean
    <ColumnInfoAttribute()>
    <Display([Name]:="zeige Such-Panel", Description:="")>
    Public Property ShowFindPanel As Boolean

  End Class
  <Serializable()>
  Public Class ColumnValueLst
    Inherits List(Of ColumnValue)
    Public Sub New()
    End Sub
  End Class
  <Serializable()>
  Public Class ColumnValue
    ''' <summary>
    ''' Holds the column that the values are read from and written back to. An instance made with
    ''' the parameterless constructor has none until this is set, and AssignToDxColumn needs it.
    ''' </summary>
    Public Property DxColumn As TreeListColumn

    Friend Sub New(ByVal DxColumn As TreeListColumn)
      Me.DxColumn = DxColumn
      AssignFromDxColumn()
    End Sub
    Public Sub New()
    End Sub

    Private Sub AssignFromDxColumn()
      ' AbsoluteIndex, Name and FieldName are read here, but AssignToDxColumn never writes them
      ' back.
      AbsoluteIndex = DxColumn.AbsoluteIndex
      Name = DxColumn.Name
      FieldName = DxColumn.FieldName
      Caption = DxColumn.Caption
      ' Formats are read from the repository editor when the column has one. Otherwise the display
      ' format is read from the column and the edit format properties keep their defaults.
      Dim ColumnEdit As RepositoryItem = DxColumn.ColumnEdit
      If ColumnEdit IsNot Nothing Then
        EditFormatType = ColumnEdit.EditFormat.FormatType
        EditFormatString = ColumnEdit.EditFormat.FormatString

        DisplayFormatType = ColumnEdit.DisplayFormat.FormatType
        DisplayFormatString = ColumnEdit.DisplayFormat.FormatString

      Else
        DisplayFormatType = DxColumn.Format.FormatType
        DisplayFormatString = DxColumn.Format.FormatString
      End If
      Width = DxColumn.Width
      ' Through the coupled setters, a visible column at index 3 ends with Visible True and
      ' VisibleIndex 3. A hidden column at -1 ends with Visible False and VisibleIndex -1.
      Fixed = DxColumn.Fixed
      Visible = DxColumn.Visible
      VisibleIndex = DxColumn.VisibleIndex
      FixedWidth = DxColumn.OptionsColumn.FixedWidth


    End Sub

    Public Sub AssignToDxColumn()

      DxColumn.Caption = Caption
      Dim ColumnEdit As RepositoryItem = DxColumn.ColumnEdit
      ' The stored edit and display formats go to the repository editor only when the column has
      ' one. For a text editor, a non-empty edit format also becomes its mask, and
      ' UseMaskAsDisplayFormat is set to False so the mask is not used for display.
      If ColumnEdit IsNot Nothing Then
        ColumnEdit.EditFormat.FormatType = EditFormatType
        ColumnEdit.EditFormat.FormatString = EditFormatString

        ColumnEdit.DisplayFormat.FormatType = DisplayFormatType
        ColumnEdit.DisplayFormat.FormatString = DisplayFormatString

        Dim EditText = TryCast(ColumnEdit, RepositoryItemTextEdit)
        If EditText IsNot Nothing Then
          If EditFormatString <> "" Then
            EditText.Mask.EditMask = EditFormatString
            EditText.UseMaskAsDisplayFormat = False
          End If
        End If

      End If
      ' The display format is written to the column's own Format in every case, so with an editor
      ' it ends up on both the editor and the column.
      DxColumn.Format.FormatString = DisplayFormatString
      DxColumn.Format.FormatType = DisplayFormatType

      DxColumn.Width = Width
      DxColumn.Fixed = Fixed
      DxColumn.Visible = Visible
      DxColumn.VisibleIndex = VisibleIndex
      DxColumn.OptionsColumn.FixedWidth = FixedWidth
    End Sub


    <ColumnInfoAttribute()>
    <Display([Name]:="Spaltenindex",
             ShortName:="Spalten\nIndex",
             Description:="")>
    <ReadOnlyAttribute(True)>
    Public Property AbsoluteIndex As Integer
    <ColumnInfoAttribute()>
    <Display([Name]:="Spaltenname", Description:="")>
    <ReadOnlyAttribute(True)>
    Public Property Name As String
    <ColumnInfoAttribute()>
    <Display([Name]:="Feldname", Description:="")>
    <ReadOnlyAttribute(True)>
    Public Property FieldName As String
    <ColumnInfoAttribute()>
    <GridColumnInfoAttribute(FixedWidth:=False)>
    <Display([Name]:="Überschrift", Description:="")>
    Public Property Caption As String

    <ColumnInfoAttribute()>
    <Display([Name]:="",
             ShortName:="Edit\nFormat\nType",
             Description:="")>
    Public Property EditFormatType As DevExpress.Utils.FormatType
    <ColumnInfoAttribute()>
    <Display([Name]:="",
             ShortName:="Edit\nFormat\nString",
             Description:="")>
    Public Property EditFormatString As String
    <ColumnInfoAttribute()>
    <Display([Name]:="",
             ShortName:="Anzeige\nFormat\nType",
             Description:="")>
    Public Property DisplayFormatType As DevExpress.Utils.FormatType
    <ColumnInfoAttribute()>
    <Display([Name]:="",
             ShortName:="Anzeige\nFormat\nString",
             Description:="")>
    Public Property DisplayFormatString As String
    <ColumnInfoAttribute()>
    <Display([Name]:="Breite", Description:="")>
    Public Property Width As Integer

    <ColumnInfoAttribute()>
    <Display([Name]:="Fixieren", Description:="")>
    Public Property Fixed As FixedStyle
    ''' <summary>
    ''' Carries no ColumnInfoAttribute itself; Anpassen exposes the same flag inverted.
    ''' </summary>
    Public Property FixedWidth As Boolean
    <ColumnInfoAttribute()>
    <Display([Name]:="SichtbarIndex",
             ShortName:="Sicht\nIndex",
             Description:="")>
    Public Property VisibleIndex As Integer
      Get
        Return _VisibleIndex
      End Get
      Set(value As Integer)
        ' Each setter stores its field before touching the other property and exits when the value
        ' is unchanged. This stops Visible and VisibleIndex from calling each other endlessly. Any
        ' negative index makes the column invisible.
        If _VisibleIndex = value Then Exit Property
        _VisibleIndex = value
        Visible = If(_VisibleIndex < 0, False, True)
      End Set
    End Property
    Private _VisibleIndex As Integer
    <ColumnInfoAttribute()>
    <Display([Name]:="Sichtbar",
             ShortName:="sicht\nbar",
             Description:="")>
    Public Property Visible As Boolean
      Get
        Return _Visible
      End Get
      Set(value As Boolean)
        If _Visible = value Then Exit Property
        _Visible = value
        If _Visible Then
          ' Making a column visible while its index is negative moves it to index 1000. For
          ' example, Visible False gives VisibleIndex -1, and then Visible True gives 1000; the
          ' nested VisibleIndex setter leaves Visible alone because it is already True.
          If VisibleIndex < 0 Then VisibleIndex = 1000
        Else
          VisibleIndex = -1
        End If
      End Set

    End Property
    Private _Visible As Boolean

    <ColumnInfoAttribute()>
    <Display([Name]:="Anpassen",
             ShortName:="Breite\nanpassen",
             Description:="")>
    Public Property Anpassen As Boolean
      Get
        ' True means the width is not fixed, which matches the Checked state of the column fit
        ' menu item.
        Return Not FixedWidth
      End Get
      Set(value As Boolean)
        FixedWidth = Not value
      End Set
    End Property

  End Class

End Namespace
