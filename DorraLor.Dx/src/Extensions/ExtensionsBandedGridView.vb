' Finds a band of a banded grid view by Name anywhere in its band tree, searching depth first.
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports System.Windows.Forms
Imports System.Runtime.CompilerServices

Namespace Extensions

Public Module ExtensionsBandedGridView
    <Extension()>
    Public Function FindBandByName(BandedGridView As BandedGridView, BandName As String) As GridBand
        Return FindBandByName(BandedGridView.Bands, BandName)
    End Function

    <Extension()>
    Public Function FindBandByName(Bands As GridBandCollection, BandName As String) As GridBand
        ' Each band is tested before its children, and a band's whole subtree is searched before
        ' its next sibling; Nothing comes back only when no level matches.
        For Each b As GridBand In Bands
            If b.Name = BandName Then Return b
            Dim ChildBand = FindBandByName(b.Children, BandName)
            If ChildBand IsNot Nothing Then Return ChildBand
        Next
        Return Nothing
    End Function


End Module
End Namespace
