' Static helpers over XPO metadata: one checks whether an object of the same class in the database
' already holds a given property value, and the other collects a class's persistent properties,
' keyed and sorted by name. Both work only from the class info and session of what is passed in.
Imports System
Imports System.Collections.Generic
Imports System.Runtime.CompilerServices
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports DevExpress.Xpo.DB
Imports DevExpress.Xpo.Exceptions
Imports DevExpress.Xpo.Metadata
Imports DevExpress.Xpo.Metadata.Helpers
Imports DorraLor.Extensions

Namespace Xpo

Public Class FktXpBaseObject

  Public Shared Function ValueExistInDatabase(XpBaseObject As XPBaseObject, Propertyname As String, Value As Object,
                                              ObjectAuschliessen As Boolean, Optional Session As Session = Nothing) As Boolean

    ' Equality on the named property; e.g. Propertyname "Code" and Value 5 select objects where
    ' Code = 5.
    Dim criterion As CriteriaOperator = New BinaryOperator(Propertyname, Value, BinaryOperatorType.Equal)

    ' Adds KeyName <> own key, so an object already saved with this value does not count as its
    ' own duplicate.
    If ObjectAuschliessen Then
      Dim KeyName As String = XpBaseObject.ClassInfo.KeyProperty.Name
      Dim KeyValue As Object
      KeyValue = XpBaseObject.GetMemberValue(KeyName)
      criterion = ExtensionsCriteriaOperator.Combine(New CriteriaOperator() {criterion, New BinaryOperator(KeyName, KeyValue, BinaryOperatorType.NotEqual)})
    End If
    ' An explicit Session overrides the object's own session for the query.
    If Session Is Nothing Then Session = XpBaseObject.Session
    Dim Collection As XPCollection = New XPCollection(XpBaseObject.GetType, criterion)
    Collection.Session = Session
    Return Collection.Count <> 0
  End Function

  Public Shared Function GetPersistentPropertiesFromClassInfo(ClassInfo As XPClassInfo) As SortedDictionary(Of String, ReflectionPropertyInfo)
    Dim OutDic As New SortedDictionary(Of String, ReflectionPropertyInfo)
    For Each Element In ClassInfo.PersistentProperties
      Dim pr As ReflectionPropertyInfo = TryCast(Element, ReflectionPropertyInfo)
      ' Members that are not ReflectionPropertyInfo are skipped; Add throws on a repeated name.
      If pr Is Nothing Then Continue For

      OutDic.Add(pr.Name, pr)
    Next
    Return OutDic
  End Function

End Class

End Namespace
