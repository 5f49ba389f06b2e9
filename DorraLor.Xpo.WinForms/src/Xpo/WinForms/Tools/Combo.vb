' Fills each given ComboBox repository item with the value of one display member, read from every
' object in an XPO collection, and applies the same text alignment to each.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Xpo.Metadata
Imports DevExpress.Xpo

Namespace Xpo.WinForms.Tools
    Public Class Combo
#Region "Xp"
        ''' <summary>
        ''' Füllt die Items mit den Werten des DisplayMember aus der XpCollection
        ''' </summary>
        ''' <param name="RepItems"></param>
        ''' <param name="XpCollection"></param>
        Public Shared Sub Combo_XpCollection(RepItems As IEnumerable(Of RepositoryItemComboBox), XpCollection As XPBaseCollection,
                                             DisplayMember As String,
                                             Optional HAlignment As HorzAlignment = HorzAlignment.Default)
            For Each RepItem In RepItems
                RepItem.Appearance.TextOptions.HAlignment = HAlignment

                Dim ClassInfo = XpCollection.GetObjectClassInfo
                ' Values are appended to the existing items, so a second call on the same
                ' repository item adds them again.
                For Each XpObj As Object In XpCollection
                    Dim MemberInfo = ClassInfo.GetMember(DisplayMember)
                    Dim DisplayValue = MemberInfo.GetValue(XpObj)
                    RepItem.Items.Add(DisplayValue)
                Next
            Next
        End Sub

#End Region

    End Class
End Namespace
