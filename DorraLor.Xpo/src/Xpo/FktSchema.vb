' Finds XPO persistent classes by reflection over assemblies and hands them to XPO. XPO either
' creates or updates their tables, or lists their class infos and table names. Assemblies come
' from sample types and are scanned for XPBaseObject subtypes. The results are then filtered by
' namespace text or by derivation from RsXPObject.
Imports DevExpress.Xpo
Imports DevExpress.Xpo.DB
Imports DorraLor.Extensions

Namespace Xpo
Public Class FktSchema
   Public Shared Function UpdateSchema(Session As Session,
                                       TypesWithAssemblies As IEnumerable(Of Type),
                                       NamespaceParts As IEnumerable(Of String)) As List(Of Type)
      Dim AssemblyLst As New List(Of Reflection.Assembly)
      For Each T As Type In TypesWithAssemblies
         If Not AssemblyLst.Contains(T.Assembly) Then
            AssemblyLst.Add(T.Assembly)
         End If
      Next
      Return UpdateSchema(Session, AssemblyLst, NamespaceParts)
   End Function
   Public Shared Function UpdateSchema(Session As Session,
                                       Assemblies As IEnumerable(Of Reflection.Assembly),
                                       NamespaceParts As IEnumerable(Of String)) As List(Of Type)
      Dim TypeLst As New List(Of Type)
      For Each Assembly As Reflection.Assembly In Assemblies
         Dim TypeList As List(Of Type) = FktAssembly.GetAllSubTypesOf(Of XPBaseObject)(Assembly)
         For Each T As Type In TypeList
            ' Abstract and NonPersistent classes have no table of their own, so they are left out
            ' of the schema update.
            If T.IsAbstract Then Continue For
            If T.GetFirstCustomAttribute(Of NonPersistentAttribute)(False) IsNot Nothing Then Continue For
            If Not TypeLst.Contains(T) Then
               Dim FullName As String = T.FullName
               ' A type is taken when its full name contains any of NamespaceParts, ignoring case;
               ' an empty NamespaceParts selects nothing.
               For Each Part As String In NamespaceParts
                  If FullName.Contains(Part, StringComparison.OrdinalIgnoreCase) Then
                     TypeLst.Add(T)
                     Exit For
                  End If
               Next
            End If
         Next
      Next
      ' XPO creates missing tables and columns for all selected classes in this one call through
      ' the session's data layer.
      Session.UpdateSchema(TypeLst.ToArray())
      Return TypeLst
   End Function
   Public Shared Function GetSchemaExplorer(DataLayer As IDataLayer) As IDataStoreSchemaExplorer
      ' The assignment converts the data layer to this wrapper type, so DataLayer must be such a
      ' wrapper around a SimpleDataLayer. The wrapper's connection provider is returned as the
      ' schema explorer.
      Dim Wrapper As DevExpress.Xpo.Helpers.DataLayerWrapperS18452 = DataLayer
      Dim SimpleDataLayer As SimpleDataLayer = Wrapper.Nested
      Return SimpleDataLayer.ConnectionProvider
   End Function
   Public Shared Function GetAllRsXpObjectTypesFromTypeInAssembly(Types As IEnumerable(Of Type)) As List(Of Type)
      Dim AssemblyLst As New List(Of Reflection.Assembly)
      For Each T As Type In Types
         AssemblyLst.Add(T.Assembly)
      Next
      Return GetAllTypesFromRsXpObjectInAssemblies(AssemblyLst)
   End Function
   Public Shared Function GetAllTypesFromRsXpObjectInAssemblies(Assemblies As IEnumerable(Of Reflection.Assembly)) As List(Of Type)
      Dim Ergebnis As New List(Of Type)
      Dim typeRsXPObject As Type = GetType(RsXPObject)
      For Each Assembly In Assemblies
         Dim TypeList As List(Of Type) = FktAssembly.GetAllSubTypesOf(Of XPBaseObject)(Assembly)
         For Each T In TypeList
            ' Keeps XPBaseObject subtypes that are RsXPObject or derive from it; abstract ones are
            ' not filtered out here.
            If typeRsXPObject.IsAssignableFrom(T) Then
               Ergebnis.Add(T)
            End If
         Next
      Next
      Return Ergebnis
   End Function
   Public Shared Function GetAllTableNames(Of T As XPBaseObject)(Sess As Session) As List(Of String)
      Dim Ergebnis As New List(Of String)
      For Each C As DevExpress.Xpo.Metadata.XPClassInfo In GetAllTableClassInfos(Of T)(Sess)
         Ergebnis.Add(C.TableName)
      Next
      Return Ergebnis
   End Function
   ''' <summary>
   ''' Only T's assembly is scanned, since T serves just to pick it. Each RsXPObject type found
   ''' there yields the session's XPClassInfo, whose TableName GetAllTableNames collects.
   ''' </summary>
   Public Shared Function GetAllTableClassInfos(Of T As XPBaseObject)(Sess As Session) As List(Of DevExpress.Xpo.Metadata.XPClassInfo)
      Dim tMain As Type = GetType(T)
      Dim AssemblyLst As New List(Of Reflection.Assembly) From {tMain.Assembly}
      Dim TypeList As List(Of Type) = GetAllTypesFromRsXpObjectInAssemblies(AssemblyLst)
      Dim Ergebnis As New List(Of DevExpress.Xpo.Metadata.XPClassInfo)
      For Each Tp As Type In TypeList
         Ergebnis.Add(Sess.GetClassInfo(Tp))
      Next
      Return Ergebnis
   End Function
End Class
End Namespace
