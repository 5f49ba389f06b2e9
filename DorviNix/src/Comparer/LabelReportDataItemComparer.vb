Imports CutOptiOnlineObjects.Reports.LabelReport
Imports DorviNix.Helpers

Namespace Comparer

    ''' <summary>
    ''' Compares label items by the properties of the sort orders, in turn: the first order that
    ''' tells two items apart decides. A property the item type lacks is skipped.
    ''' </summary>
    Public Class LabelReportDataItemComparer
        Implements IComparer(Of LabelReportDataItem)

        Private ReadOnly SortOrders As cSortOrders

        Public Sub New(SortOrders As cSortOrders)
            Me.SortOrders = SortOrders
        End Sub

        Public Function Compare(x As LabelReportDataItem, y As LabelReportDataItem) As Integer Implements IComparer(Of LabelReportDataItem).Compare
            If x Is y Then Return 0
            If x Is Nothing Then Return -1
            If y Is Nothing Then Return 1
            For Each so In SortOrders
                Dim PiX = x.GetType.GetProperty(so.PropertyName)
                Dim PiY = y.GetType.GetProperty(so.PropertyName)
                If PiX Is Nothing OrElse PiY Is Nothing Then Continue For
                Dim Res = Collections.Comparer.Default.Compare(PiX.GetValue(x), PiY.GetValue(y))
                If Res <> 0 Then
                    Return If(so.SortOrder = DorraLor.En.SortOrder.Descending, -Res, Res)
                End If
            Next
            Return 0
        End Function

    End Class

End Namespace
