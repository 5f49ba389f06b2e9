' Copies XPO objects into a target session. Clone creates a new object of the source's class there
' and copies its persistent properties. When details are enabled, it also copies association
' collections. Referenced objects and collection items go through CloneValue. CloneValue reuses a
' copy already held in the source-to-target map. With synchronize, it can first look up an
' existing object by key in the target session. The map lives as long as the instance, so repeated
' or circular references produce one copy each.
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports DevExpress.Xpo.Metadata
Imports DevExpress.Xpo.Metadata.Helpers
Imports DorraLor.Extensions

Namespace Xpo.Helpers
''' <summary>
''' Original: https://supportcenter.devexpress.com/de/ticket/details/t133034/export-import-with-all-foreign-key-relations-and-details
''' </summary>
Public Class CloneHelper
  Implements IDisposable

  ''' <summary>
  ''' Maps each source object to its copy across all Clone calls on this instance.
  ''' </summary>
  Private ReadOnly clonedObjects As Dictionary(Of Object, Object)
  Private ReadOnly targetSession As Session
  Private ReadOnly MitDetails As Boolean

  Public Sub New(targetSession As Session, MitDetails As Boolean)
    clonedObjects = New Dictionary(Of Object, Object)()
    Me.targetSession = targetSession
    Me.MitDetails = MitDetails
  End Sub

  Public Function Clone(Of T)(source As T) As T
    Return Clone(source, False)
  End Function

  Public Function Clone(Of T)(source As T, synchronize As Boolean) As T
    Return CType(Clone(CObj(source), synchronize), T)
  End Function

  Public Function Clone(source As Object) As Object
    Return Clone(source, False)
  End Function

  Public Function Clone(source As Object, synchronize As Boolean) As Object
    If source Is Nothing Then
      Return Nothing
    End If

    Dim classInfo As XPClassInfo = targetSession.GetClassInfo(source.GetType())
    Dim target As Object = classInfo.CreateNewObject(targetSession)
    ' Registered before copying properties so a cycle back to source resolves to this target in
    ' CloneValue instead of recursing; Add throws if the same source is passed to Clone twice.
    clonedObjects.Add(source, target)
    For Each [property] As XPMemberInfo In classInfo.PersistentProperties
      CloneProperty([property], source, target, synchronize)
    Next
    If MitDetails Then
      For Each [property] As XPMemberInfo In classInfo.CollectionProperties
        CloneCollection([property], source, target, synchronize)
      Next
    End If

    Return target
  End Function

  Private Sub CloneProperty(memberInfo As XPMemberInfo, source As Object, target As Object, synchronize As Boolean)
    Dim doClone As Boolean = False
    ' Service fields and keys are never copied, and an indexed member only when its index is not
    ' unique, so the copy gets its own key and avoids unique-index clashes.
    If TypeOf memberInfo Is ServiceField Then
    ElseIf memberInfo.IsKey Then
    Else
      Dim attr As IndexedAttribute = memberInfo.Attributes.FindFirstOfT(Of IndexedAttribute)
      If attr Is Nothing Then
        doClone = True
      Else
        doClone = Not attr.Unique
      End If
    End If
    If doClone Then
      Dim temp As Object = Nothing
      ' Reference members go through CloneValue, so referenced objects are cloned or looked up; a
      ' Nothing reference leaves temp Nothing.
      If memberInfo.ReferenceType IsNot Nothing Then
        Dim propertyValue As Object = memberInfo.GetValue(source)
        If propertyValue IsNot Nothing Then
          temp = CloneValue(propertyValue, synchronize, False)
        End If
      Else
        temp = memberInfo.GetValue(source)
      End If

      memberInfo.SetValue(target, temp)
    End If
  End Sub

  Private Sub CloneCollection(memberInfo As XPMemberInfo, source As Object, target As Object, synchronize As Boolean)
    ' Equivalent to: association, and either association list, many-to-many or aggregated.
    If memberInfo.IsAssociation AndAlso (Not (Not memberInfo.IsAssociationList AndAlso Not memberInfo.IsManyToMany) OrElse memberInfo.IsAggregated) Then
      Dim targetCollection As XPBaseCollection = CType(memberInfo.GetValue(target), XPBaseCollection)
      Dim sourceCollection As XPBaseCollection = CType(memberInfo.GetValue(source), XPBaseCollection)
      For Each sourceItem As IXPSimpleObject In sourceCollection
        ' Items of collections that are not many-to-many are always cloned; only many-to-many
        ' items may be matched by key when synchronize is set.
        targetCollection.BaseAdd(CloneValue(sourceItem, synchronize, Not memberInfo.IsManyToMany))
      Next
    End If
  End Sub

  Private Function CloneValue(propertyValue As Object, synchronize As Boolean, cloneAlways As Boolean) As Object
    If clonedObjects.ContainsKey(propertyValue) Then
      Return clonedObjects(propertyValue)
    End If

    Dim targetProperty As Object = Nothing
    ' Looks up the source's key in the target session; if nothing is found, a fresh clone follows.
    If synchronize AndAlso Not cloneAlways Then
      targetProperty = targetSession.GetObjectByKey(targetSession.GetClassInfo(propertyValue), targetSession.GetKeyValue(propertyValue))
    End If

    If targetProperty Is Nothing Then
      targetProperty = Clone(propertyValue, synchronize)
    End If
    Return targetProperty
  End Function

  ''' <summary>
  ''' Disposes the session passed to the constructor.
  ''' </summary>
  Public Sub Dispose() Implements IDisposable.Dispose
    If targetSession IsNot Nothing Then
      targetSession.Dispose()
    End If
  End Sub
End Class
End Namespace
