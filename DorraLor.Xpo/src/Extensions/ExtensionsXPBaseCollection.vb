' Extension methods for XPO collections that find a row by field values, apply sort orders taken
' from attributes on the object class, set or read one member across all rows, and build filtered
' sub-collections or a diagnostic text. Most members first resolve the collection's XPClassInfo
' and then work through its members or its reflected public properties. CheckRsAttributes appends
' to the existing Sorting, while CheckIsSortColumn replaces it. So calling CheckIsSortColumn first
' and CheckRsAttributes second keeps both sorts, but the reverse order drops the attribute sorts.
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports DevExpress.Xpo
Imports DevExpress.Xpo.Metadata
Imports DorraLor.Attr.Daten
Imports DorraLor.Helpers
Imports DorraLor.Xpo
Imports DorraLor.Xpo.Helpers

Namespace Extensions
    Public Module ExtensionsXPBaseCollection

        ''' <summary>
        ''' Returns the first row whose values for every listed field equal those of
        ''' RowMitValuesToFind under Object.Equals, so Nothing matches Nothing and boxed numbers
        ''' compare by value. With an empty FieldNames, the first row that is not excluded is
        ''' returned.
        ''' </summary>
        <Extension>
        Public Function FindFirstRow(ByVal XpColl As XPBaseCollection, ByVal RowMitValuesToFind As XPBaseObject, ByVal FieldNames As IEnumerable(Of String), ByVal ExcludeRowMitValuesToFind As Boolean) As XPBaseObject
            Dim IsFound As Boolean
            Dim v1, v2 As Object

            For Each Row As XPBaseObject In XpColl

                ' The comparison is by reference, so only that exact instance is skipped, not
                ' other rows with equal values. Without exclusion, the reference row matches
                ' itself if it is in the collection.
                If ExcludeRowMitValuesToFind AndAlso Row Is RowMitValuesToFind Then
                    Continue For
                End If

                IsFound = True

                For Each ColName As String In FieldNames
                    v1 = RowMitValuesToFind.GetMemberValue(ColName)
                    v2 = Row.GetMemberValue(ColName)
                    If Not Object.Equals(v1, v2) Then
                        IsFound = False
                        Exit For
                    End If
                Next
                If IsFound Then
                    Return Row
                End If
            Next
            Return Nothing
        End Function


        ''' <summary>
        ''' Adds one sort entry per column carrying a SortOrderAttribute, in ColumnInfoLst order. It
        ''' returns the attributes it found, and an empty list means Sorting was left unchanged.
        ''' </summary>
        <Extension>
        Public Function CheckRsAttributes(ByVal XpColl As XPBaseCollection) As List(Of Attribute)
            Dim Lst As New List(Of Attribute)
            Dim TCI As TypeColumnInfos = GlobalInfos.TypeColumnInfos.GetItemForType(XpColl.GetObjectClassInfo().ClassType)
            For Each ColInfo1 As ColumnInfo In TCI.ColumnInfoLst
                Dim o As SortOrderAttribute = ColInfo1.AllAttributes.FindFirstOfT(Of SortOrderAttribute)()
                If o IsNot Nothing Then
                    ' Any sort order other than Ascending is mapped to Descending.
                    Dim sr As DevExpress.Xpo.DB.SortingDirection = If(o.SortOrder = En.Dx.ColumnSortOrder.Ascending, DevExpress.Xpo.DB.SortingDirection.Ascending, DevExpress.Xpo.DB.SortingDirection.Descending)

                    XpColl.Sorting.Add(ColInfo1.FieldName, sr)

                    Lst.Add(o)
                End If
            Next
            Return Lst
        End Function

        <Extension>
        Public Function CheckIsSortColumn(ByVal XpColl As XPBaseCollection) As PropertyInfo
            Dim oCla As XPClassInfo = XpColl.GetObjectClassInfo()
            ' Only the first public instance property marked IsSortColumn is used, and any further
            ' marked properties are ignored.
            Dim oProp As PropertyInfo = FktClasses.GetProperties_Fuer_Attribute(Of IsSortColumn)(oCla.ClassType, BindingFlags.Instance Or BindingFlags.Public).FirstOrNothing

            If oProp IsNot Nothing Then
                XpColl.Sorting = New SortingCollection(New SortProperty(oProp.Name, DevExpress.Xpo.DB.SortingDirection.Ascending))
            End If
            Return oProp
        End Function

        ''' <summary>
        ''' Does the same lookup as CheckIsSortColumn but only builds the SortingCollection, leaving
        ''' any collection untouched. It returns Nothing when no property is marked.
        ''' </summary>
        <Extension>
        Public Function GetSortForIsSortColumnAttribute(ByVal XPClassInfo As XPClassInfo) As SortingCollection
            Dim oProp As PropertyInfo = FktClasses.GetProperties_Fuer_Attribute(Of IsSortColumn)(XPClassInfo.ClassType, BindingFlags.Instance Or BindingFlags.Public).FirstOrNothing

            If oProp IsNot Nothing Then
                Return New SortingCollection(New SortProperty(oProp.Name, DevExpress.Xpo.DB.SortingDirection.Ascending))
            End If
            Return Nothing
        End Function

        <Extension>
        Public Function CheckIsNextNumberColumn(XpColl As XPBaseCollection) As NextNumberHelper
            Dim XpClass As XPClassInfo = XpColl.GetObjectClassInfo()

            ' One marked property is enough to create the helper, and the found properties
            ' themselves are not passed on.
            Dim p() As PropertyInfo = FktClasses.GetProperties_Fuer_Attribute(Of IsNextNumberColumn)(XpClass.ClassType, BindingFlags.Instance Or BindingFlags.Public)

            If p.Count > 0 Then
                Return New NextNumberHelper(XpColl)
            End If

            Return Nothing
        End Function

        ''' <summary>
        ''' Values are matched to PropertyNames by index, so Values needs at least as many entries.
        ''' The member is looked up again for each row and property.
        ''' </summary>
        <Extension>
        Public Sub SetValuesToAllRows(ByVal XpC As XPBaseCollection, ByVal PropertyNames As IList(Of String), ByVal Values As IList(Of Object), ByVal Save As Boolean)
            Dim v As Object

            For Each Row As XPBaseObject In XpC
                For i As Integer = 0 To PropertyNames.Count - 1
                    Dim PropName As String = PropertyNames(i)
                    v = Values(i)
                    Dim oMi As DevExpress.Xpo.Metadata.XPMemberInfo = XpC.GetObjectClassInfo().GetMember(PropName)
                    oMi.SetValue(Row, v)
                Next
                ' When Save is set, each row is saved right after its own values are set, not
                ' after the whole loop.
                If Save Then
                    Row.Save()
                End If

            Next
        End Sub

        <Extension>
        Public Sub SetValueToAllRows(ByVal XpC As XPBaseCollection, ByVal PropertyName As String, ByVal Value As Object, ByVal Save As Boolean)
            Dim oMi As DevExpress.Xpo.Metadata.XPMemberInfo = XpC.GetObjectClassInfo().GetMember(PropertyName)

            For Each Row As XPBaseObject In XpC
                oMi.SetValue(Row, Value)
                If Save Then
                    Row.Save()
                End If

            Next
        End Sub

        <Extension>
        Public Function GetValuesFromAllRows(Of T)(ByVal XpC As XPBaseCollection, ByVal PropertyName As String) As List(Of T)
            Dim oMi As DevExpress.Xpo.Metadata.XPMemberInfo = XpC.GetObjectClassInfo().GetMember(PropertyName)
            Dim lst As New List(Of T)

            For Each Row As Object In XpC
                ' CType converts the boxed member value. A Nothing value becomes the default of T
                ' when T is a value type, for example 0 for Integer.
                lst.Add(CType(oMi.GetValue(Row), T))
            Next
            Return lst
        End Function

        <Extension>
        Public Function CreateDefaultValueHelper(ByVal XpC As XPBaseCollection) As DefaultValueHelper
            Return New DefaultValueHelper(XpC)
        End Function

        <Extension>
        Public Function GetInfoText(ByVal XpColl As XPBaseCollection, ByVal MitHeader As Boolean) As String
            ' A Nothing collection yields an empty string instead of throwing.
            Dim s As String = String.Empty

            If XpColl IsNot Nothing Then
                If MitHeader Then
                    ThRef(s, "XPBaseCollection", vbCrLf)
                End If

                Dim XpCla As DevExpress.Xpo.Metadata.XPClassInfo = XpColl.GetObjectClassInfo()
                Dim DbTable As DevExpress.Xpo.DB.DBTable = XpCla.Table
                ThRef(s, String.Format("Objektname = '{0}', Rows= {1}, Cols= {2}", XpCla.ClassType.Name, XpColl.Count, DbTable.Columns.Count), vbCrLf)
                ThRef(s, String.Format("Criteria = '{0}', Filter = '{1}'", XpColl.Criteria.GetInfoText(""), XpColl.Filter.GetInfoText("")), vbCrLf)
                ThRef(s, String.Format("DeleteObjectOnRemove = '{0}'", XpColl.DeleteObjectOnRemove), vbCrLf)
            End If

            Return s
        End Function

        <Extension>
        Public Function GetRowsWithUseFilter(Of T As XPBaseObject)(ByVal XpColl As XPCollection(Of T), Optional ByVal Use As Boolean = True, Optional ByVal FielNameUse As String = "Use") As XPCollection(Of T)
            ' The filter is FielNameUse = Use, by default "Use" = True. The new collection is
            ' built over the objects of XpColl.
            Dim CO As New DevExpress.Data.Filtering.BinaryOperator(FielNameUse, Use)

            Dim XpC As New DevExpress.Xpo.XPCollection(Of T)(XpColl, CO)
            ' With DeleteObjectOnRemove False, removing an object from the filtered collection
            ' does not delete it from the database.
            XpC.DeleteObjectOnRemove = False
            Return XpC
        End Function

    End Module
End Namespace
