' Fills numbering columns on objects added to an XPO collection. The constructor collects, once,
' the public instance properties of the collection's class that carry IsNextNumberColumn. After
' each add, DoSetNextNumber computes a number for each such property and writes it to the new
' object. The number comes either from the collection's current maximum or from a database
' function.
Imports System.Reflection
Imports DevExpress.Xpo
Imports DevExpress.Xpo.DB
Imports DevExpress.Xpo.Metadata
Imports DorraLor.Attr.Daten
Imports DorraLor.En
Imports DorraLor.Extensions
Imports DorraLor.Lists

Namespace Xpo.Helpers
Public Class NextNumberHelper
  Private WithEvents XpColl As XPBaseCollection
  Private ReadOnly NextNumberFields As PropertyInfo_Attr_Lst(Of IsNextNumberColumn)
  Private ClassInfo As XPClassInfo

  Public Sub New(XpColl As XPBaseCollection)
    Me.XpColl = XpColl
    Me.ClassInfo = XpColl.GetObjectClassInfo()

    NextNumberFields = FktClasses.GetProperties_Fuer_AttributeMitAtt(Of IsNextNumberColumn)(ClassInfo.ClassType, BindingFlags.Instance Or BindingFlags.Public)
  End Sub

  Private Sub XpColl_CollectionChanged(sender As Object, e As XPCollectionChangedEventArgs) Handles XpColl.CollectionChanged
    If (e.CollectionChangedType = XPCollectionChangedType.AfterAdd) Then
      For Each NxtField In NextNumberFields
        DoSetNextNumber(NxtField, e)
      Next
    End If
  End Sub

  Private Sub DoSetNextNumber(NextNumberField As PropertyInfo_Attr(Of IsNextNumberColumn), e As XPCollectionChangedEventArgs)
    ' Stays -1 when the mode matches neither case, and is then written as is.
    Dim NextNumberValue As Integer = -1
    Dim PropertyName = NextNumberField.PropertyInfo.Name
    Select Case NextNumberField.Attribut.NextNumberMode
      Case IsNextNumberColumn.NextNumberModeEnum.WertAusSpalte
        ' Column maximum over the collection plus one; e.g. existing 3, 7 and 5 give 8.
        NextNumberValue = CInt(XpColl.GetAggregatValue(Aggregat.Max, PropertyName) + 1)
      Case IsNextNumberColumn.NextNumberModeEnum.WertAusDBFkt
        ' Asks the database for the next value of this table and column.
        NextNumberValue = FktDatabase.GetDbNextValue(XpColl.Session, ClassInfo.TableName, PropertyName, 0, Nothing)
    End Select
    Dim XpBaseObject As XPBaseObject = CType(e.ChangedObject, XPBaseObject)
    XpBaseObject.SetMemberValue(PropertyName, NextNumberValue)
  End Sub
End Class
End Namespace
