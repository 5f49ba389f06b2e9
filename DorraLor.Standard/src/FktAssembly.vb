Imports System.Reflection
Imports DorraLor.Extensions
Imports DorraLor.Extensions.ExtensionsAssembly
Imports DorraLor.Lists
Imports DorraLor.Extensions.ExtensionsType
Public Class FktAssembly
#Region "GetAllSubTypesOf"
  ''' <summary>
  ''' Concatenates the matches of each assembly in enumeration order, without removing duplicates.
  ''' </summary>
  Public Shared Function GetAllSubTypesOf(Of T)(ByVal Assemblies As IEnumerable(Of Assembly)) As List(Of Type)
    Dim Types As New List(Of Type)
    For Each a In Assemblies
      Types.AddRange(GetAllSubTypesOf(Of T)(a))
    Next
    Return Types
  End Function
  ''' <summary>
  ''' IsAbstract also excludes interfaces, while T itself is included when it is concrete.
  ''' Assembly.GetTypes throws ReflectionTypeLoadException if any type in the assembly cannot be
  ''' loaded.
  ''' </summary>
  Public Shared Function GetAllSubTypesOf(Of T)(ByVal Assembly As Assembly) As List(Of Type)
    GetAllSubTypesOf = New List(Of Type)
    Dim MyType = GetType(T)
    For Each EineKlasse In Assembly.GetTypes
      If EineKlasse.IsAbstract Then Continue For
      If MyType.IsAssignableFrom(EineKlasse) Then GetAllSubTypesOf.Add(EineKlasse)
    Next
  End Function
#End Region
  ''' <summary>
  ''' Hole alle Klassen mit TAttribute
  ''' </summary>
  ''' <typeparam name="tAttribute"></typeparam>
  ''' <param name="Assembly"></param>
  ''' <returns>
  ''' Menge von Types
  ''' </returns>
  Public Shared Function GetAllTypesWithAttribute(Of tAttribute As Attribute)(ByVal Assembly As Assembly) As Type_Attr_Lst(Of tAttribute)
    GetAllTypesWithAttribute = New Type_Attr_Lst(Of tAttribute)
    For Each EineKlasse In Assembly.GetTypes
      Dim Att As tAttribute = EineKlasse.GetFirstCustomAttribute(Of tAttribute)(True)
      ' Each type is added at most once, paired with the attribute instance found for it.
      If Att IsNot Nothing Then GetAllTypesWithAttribute.Add(EineKlasse, Att)
    Next
  End Function
#Region "Auf Assembly hinzeigen"
  ''' <summary>
  ''' Selects loaded assemblies whose AssemblyCopyright text starts with "rank", ignoring case.
  ''' Assemblies without that attribute are skipped.
  ''' </summary>
  Public Shared Function GetLoadedAssembliesRank() As List(Of Assembly)
    Dim ass = AppDomain.CurrentDomain.GetAssemblies
    Dim result As New List(Of Assembly)
    For Each asmb As Assembly In ass
      Dim copyright = asmb.GetCustomAttribute(Of AssemblyCopyrightAttribute)()
      If copyright IsNot Nothing Then
        If copyright.Copyright.StartsWith("rank", StringComparison.OrdinalIgnoreCase) Then result.Add(asmb)
      End If
    Next
    Return result
  End Function
  Public Shared Function GetLoadedAssemblies(ByVal NamesIncl() As String, ByVal NamesExcl() As String) As List(Of Assembly)
    Dim ass = AppDomain.CurrentDomain.GetAssemblies

    Dim result As New List(Of Assembly)
    Dim namesCheck As New StringsList2(NamesIncl, NamesExcl)
    Dim nameAss As AssemblyName
    Dim name$
    For Each asmb As Assembly In ass
      nameAss = asmb.GetName
      name = nameAss.Name
      ' Only the simple name, without version or culture, is checked against the include and
      ' exclude lists, using Like-pattern matching that ignores case.
      If namesCheck.Check1Ja2Nein(name, DorraLor.En.ModeStringCompare.Like, StringComparison.OrdinalIgnoreCase) Then
        result.Add(asmb)
      End If
    Next
    Return result
  End Function
  Public Shared Function LoadAssemblies(ByVal FilesToLoad As IEnumerable(Of String)) As List(Of String)
    ' The list of already loaded paths is captured once and never updated. A path repeated in
    ' FilesToLoad therefore passes the filter each time and is loaded and added to Result once per
    ' occurrence.
    Dim alreadyLoaded = HoleAlleGeladenenAssemblyPfade()
    ' The LINQ query is deferred and runs when the loop enumerates it.
    Dim filesToLoad1 = From path In FilesToLoad
                       Where Not alreadyLoaded.Contains(path, StringComparer.InvariantCultureIgnoreCase)
    Dim Result As New List(Of String)
    For Each eineDatei In filesToLoad1
      If Not alreadyLoaded.Contains(eineDatei, StringComparer.InvariantCultureIgnoreCase) Then
        LoadAssembly(eineDatei)
        Result.Add(eineDatei)
      End If
    Next
    Return Result
  End Function
  Public Shared Function HoleAlleGeladenenAssemblyPfade() As List(Of String)
    Dim Pfade As New List(Of String)
    Dim ass = AppDomain.CurrentDomain.GetAssemblies
    For Each a In ass
      ' Location throws NotSupportedException on dynamic assemblies, so they must be skipped.
      If a.IsDynamic Then Continue For
      Pfade.Add(a.Location)
    Next
    Return Pfade
  End Function
  ''' <summary>
  ''' A String() argument binds to this overload rather than to the IEnumerable one, because an
  ''' exact type match wins. This overload does not check for already loaded files and returns the
  ''' Assembly objects in input order.
  ''' </summary>
  Public Shared Function LoadAssemblies(ByVal FullPaths() As String) As List(Of System.Reflection.Assembly)
    LoadAssemblies = New List(Of System.Reflection.Assembly)
    For Each eineDatei In FullPaths
      LoadAssemblies.Add(LoadAssembly(eineDatei))
    Next
  End Function
  Public Shared Function LoadAssembly(ByVal sFullPath As String) As System.Reflection.Assembly
    ' Assembly.LoadFile requires an absolute path and throws for a relative one.
    LoadAssembly = Assembly.LoadFile(sFullPath)
  End Function
  Public Shared Function GetAssemblyFullFilename(ByVal Assembly As System.Reflection.Assembly) As String
    Return Assembly.Location
  End Function
#End Region
End Class
