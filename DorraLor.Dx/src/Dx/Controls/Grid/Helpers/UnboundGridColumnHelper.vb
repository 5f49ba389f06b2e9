' Adds read-only unbound grid columns for the properties along a dotted path below the row type,
' and leaves their values to the SetUnboundData subscriber. The constructor walks the path by
' reflection, creating each column and applying the column info registered for the type that
' declares the property. When the view asks for values, its CustomUnboundColumnData requests are
' forwarded as SetUnboundData events that carry the row cast to tRow.
Imports DevExpress.Xpo
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors.Controls
Imports DorraLor.Helpers
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Data
Imports System.Reflection
Imports DorraLor.En
Imports DorraLor.Extensions
Imports DorraLor.Dx.Controls.Grid.Helpers

Namespace Dx.Controls.Grid.Helpers
Public Class UnboundGridColumnHelper

    ''' <summary>
    ''' Kept in a non-generic base so callers can name the options without a row type argument.
    ''' </summary>
    Public Enum ColsToUseEnum
        NurLetzte
        AlleAb2
    End Enum

End Class

''' <summary>
''' Adds read-only unbound columns for a dotted property path starting at tRow. For "A.B.C", AlleAb2
''' adds columns B and C, and NurLetzte adds only C, the last segment.
''' </summary>
Public Class UnboundGridColumnHelper(Of tRow As XPBaseObject)
    Inherits UnboundGridColumnHelper

    Private WithEvents View As GridView

    Public Sub New(ByVal View As GridView, ByVal FullPropertyname As String, ByVal ColsToUse As ColsToUseEnum, UnboundDataTypeIsString As Boolean)
        Me.View = View
        Dim arr() As String = FullPropertyname.Split("."c)
        ' Example for "A.B.C": AlleAb2 runs i from 1 to 2 starting on the type of A, adding B and
        ' then C on B's type. NurLetzte first walks to B's type and adds only C. With a single
        ' segment, AlleAb2 adds nothing, while NurLetzte reads arr(1) and throws
        ' IndexOutOfRangeException.
        Dim Start As Integer = 1
        Dim Ende As Integer = 1
        If ColsToUse = ColsToUseEnum.AlleAb2 Then
            Ende = arr.Length - 1
        End If

        Dim typ As Type = GetType(tRow)
        Dim pi = typ.GetProperty(arr(0))
        Dim pt As Type = pi.PropertyType
        If ColsToUse = ColsToUseEnum.NurLetzte AndAlso arr.Length > 2 Then
            For j As Integer = 1 To arr.Length - 2
                pi = pt.GetProperty(arr(j))
                pt = pi.PropertyType
            Next
            Start = arr.Length - 1
            Ende = Start
        End If
        For i As Integer = Start To Ende
            Dim pname As String = arr(i)
            ' Each segment must be a public property of the previous segment's type. If it is not,
            ' GetProperty returns Nothing and the next line throws NullReferenceException.
            Dim pinf = pt.GetProperty(pname)
            Dim ti = GlobalInfos.TypeColumnInfos.GetItemForType(pt)
            Dim ColInfo = ti.ColumnInfoDic(pinf.Name)
            Dim Column = View.AddUnboundColumnRs(pinf.Name, "", pinf.PropertyType, False)
            Dim ColumnInfoGridColumn = New FktColumnInfoGridView.ColumnInfoGridColumn(ColInfo, Column)
            FktColumnInfoGridView.AssignColumnInfoToGridColumn(View, ti, ColumnInfoGridColumn, False)
            pt = pinf.PropertyType
            pi = pinf
            Column.OptionsColumn.ReadOnly = True
            If UnboundDataTypeIsString Then
                Column.UnboundDataType = GetType(String)
            End If
        Next

    End Sub

    Public Event SetUnboundData As EventHandler(Of SetUnboundDataEventArgs)

    Public Class SetUnboundDataEventArgs
        Inherits EventArgs

        Public ReadOnly Property e As CustomColumnDataEventArgs
        Public Sub New(ByVal e As CustomColumnDataEventArgs)
            Me.e = e
        End Sub

        Public ReadOnly Property Row As tRow
            Get
                ' DirectCast throws InvalidCastException when the view's row objects are not tRow.
                Return DirectCast(e.Row, tRow)
            End Get
        End Property

    End Class

    Private Sub View_CustomUnboundColumnData(sender As Object, e As CustomColumnDataEventArgs) Handles View.CustomUnboundColumnData

        ' Set requests are ignored, which matches the read-only columns. The event fires for every
        ' unbound column of the view, including ones not added here, so the subscriber must check
        ' the column and put the value into Args.e.Value.
        If Not e.IsGetData Then Exit Sub

        If e.Row Is Nothing Then Exit Sub

        Dim Args As New SetUnboundDataEventArgs(e)
        RaiseEvent SetUnboundData(Me, Args)

    End Sub

End Class
End Namespace
