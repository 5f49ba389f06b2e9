''' <summary>
''' Configures DevExpress lookup editors to list the objects of an XPO collection, showing one
''' property and using the object itself as the value. CreateLookUp_ReportGroup makes one editor and
''' passes it through LookUp_ReportGroup to LookUp, which binds every given editor to the same
''' collection.
''' </summary>
Friend Class FktCombo

    Friend Shared Function CreateLookUp_ReportGroup(ByVal TbReportGroups As DevExpress.Xpo.XPCollection(Of DorraLor.Xpo.Daten.tbReportGroups)) _
            As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit

        Dim ret = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
        LookUp_ReportGroup(TbReportGroups, {ret})

        Return ret

    End Function

    Friend Shared Sub LookUp_ReportGroup(ByVal TbReportGroups As DevExpress.Xpo.XPCollection(Of DorraLor.Xpo.Daten.tbReportGroups),
                                         ByVal RepItems As IEnumerable(Of DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit))

        LookUp(TbReportGroups, RepItems, "GroupName")

    End Sub

    Friend Shared Sub LookUp(ByVal Items As DevExpress.Xpo.XPBaseCollection,
                                         ByVal RepItems As IEnumerable(Of DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit),
                                         ByVal DisplayMember As String)
        For Each RepItem In RepItems
            With RepItem
                .DataSource = Items
                .DisplayMember = DisplayMember
                ' In XPO, "This" refers to the persistent object itself, so the editor's value is
                ' the selected object. An empty NullText shows a blank field when nothing is
                ' selected.
                .ValueMember = "This"
                .NullText = ""
            End With
        Next

    End Sub

End Class
