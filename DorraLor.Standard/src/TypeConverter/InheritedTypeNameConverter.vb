' Offers the full names of the concrete types assignable to tBaseType. GetMyAssFromAppDomain
' filters the loaded assemblies by name fragments. HoleTexteFuerType then follows their references
' depth-first, loading each new one, and lists matching types from every assembly reached. The
' list is rebuilt on each request, and a name outside it may still be entered, since exclusive is
' False.
Namespace TypeConverter


  Public Class InheritedTypeNameConverter(Of tBaseType)
    Inherits ConverterFuerTextAuswahlListe

    Public Sub New()

    End Sub


    Public Overrides Function GetStandardValuesExclusive(context As System.ComponentModel.ITypeDescriptorContext) As Boolean
      Return False
    End Function

    Public Overrides Function HoleTexte(context As System.ComponentModel.ITypeDescriptorContext) As IEnumerable(Of String)
      Return HoleTexteFuerType()
    End Function

    ''' <summary>
    ''' Hole alle AppDomain-Assemblies, die nicht aus .NET-Standard-Bibliotheken kommen
    ''' </summary>
    ''' <returns>Liste mit allen Assemblies</returns>
    Private Function GetMyAssFromAppDomain() As List(Of System.Reflection.Assembly)
      Dim MyAsses As New List(Of System.Reflection.Assembly)
      Dim AllesAssemblies As System.Reflection.Assembly() = AppDomain.CurrentDomain.GetAssemblies
      ' Fragments match case-insensitively anywhere in FullName, which also contains version,
      ' culture and key text. A short fragment such as "syst" or "Dev" therefore drops any
      ' assembly containing it.
      For Each Assembly In AllesAssemblies
        Dim fullName As String = Assembly.FullName
        Select Case True
          Case Contains(fullName, "Microsoft") : Continue For
          Case Contains(fullName, "Dev") : Continue For
          Case Contains(fullName, "syst") : Continue For
          Case Contains(fullName, "xama") : Continue For
          Case Contains(fullName, "NuGet") : Continue For
          Case Contains(fullName, "windows") : Continue For
          Case Contains(fullName, "Logify") : Continue For
          Case Contains(fullName, "UIAutomation") : Continue For
          Case Contains(fullName, "Framework") : Continue For
          Case Contains(fullName, "Diagnostic") : Continue For
          Case Contains(fullName, "newton") : Continue For
          Case Contains(fullName, "Presentation") : Continue For

          Case Contains(fullName, "Sharp") : Continue For
          Case Contains(fullName, "Wizard") : Continue For
          Case Contains(fullName, "Debug") : Continue For
          Case Contains(fullName, "Json") : Continue For
          Case Contains(fullName, "Clide") : Continue For
          Case Contains(fullName, "Merq") : Continue For
          Case Contains(fullName, "Processor") : Continue For
          Case Contains(fullName, "monitor") : Continue For

          Case Contains(fullName, "VSLang") : Continue For
          Case Contains(fullName, "visual") : Continue For
          Case Contains(fullName, "EnvDTE") : Continue For
          Case Contains(fullName, "mscorlib") : Continue For
          Case Contains(fullName, "RedGate") : Continue For
          Case Contains(fullName, "Sandcastle") : Continue For
          Case Contains(fullName, "Builder") : Continue For
          Case Contains(fullName, "Extension") : Continue For
          Case Contains(fullName, "Package") : Continue For
          Case Contains(fullName, "Decompile") : Continue For

          Case Contains(fullName, "Shell") : Continue For
          Case Contains(fullName, "Macros") : Continue For
          Case Contains(fullName, "Error") : Continue For
          Case Contains(fullName, "Search") : Continue For
          Case Contains(fullName, "Metadata") : Continue For
          Case Contains(fullName, "Marshalers") : Continue For
          Case Contains(fullName, "Accessibility") : Continue For
          Case Contains(fullName, "Hosted") : Continue For
          Case Contains(fullName, "Anonymously") : Continue For
          Case Contains(fullName, "stdole") : Continue For

          ' Only assemblies matching none of the fragments become scan roots. The order of the
          ' Cases does not affect the result.
          Case Else
            MyAsses.Add(Assembly)
        End Select
      Next

      Return MyAsses
    End Function


    Public Function HoleTexteFuerType() As String()
      Dim Assemblies As New List(Of String)
      Dim klassen As New List(Of String)
      Dim checkedass As New List(Of System.Reflection.Assembly)
      Dim MyAsses As List(Of System.Reflection.Assembly) = GetMyAssFromAppDomain()

      Try
        ' Assemblies records the names already pushed, so an assembly that several others
        ' reference is loaded and scanned once.
        Dim stack As New Stack(Of System.Reflection.Assembly)
        For Each ass In MyAsses
          stack.Push(ass)
          Assemblies.Add(ass.FullName)
        Next

        ' Do...Loop While pops before it tests, so with no roots Pop throws and the outer Catch
        ' leads to an empty result.
        Do
          Dim ass As System.Reflection.Assembly = stack.Pop
          checkedass.Add(ass)
          ' References are followed without the name filter, so framework assemblies reached this
          ' way are scanned too. A reference that fails to load is not recorded, so a later
          ' reference retries it.
          For Each refass As System.Reflection.AssemblyName In ass.GetReferencedAssemblies
            If Not Assemblies.Contains(refass.FullName) Then
              Try
                stack.Push(System.Reflection.Assembly.Load(refass))
                Assemblies.Add(refass.FullName)
              Catch ex As Exception
              End Try
            End If
          Next
        Loop While stack.Count > 0
        Dim find As Type = GetType(tBaseType)
        For Each ass As System.Reflection.Assembly In checkedass
          Dim types() As Type = {}
          Try
            types = ass.GetTypes()
          Catch ex As System.Reflection.ReflectionTypeLoadException
            ' ex.Types holds the types that did load, with Nothing for the failed ones, hence the
            ' null check below.
            types = ex.Types
          Catch ex As Exception
            'Don't know how to handle...
          End Try

          For Each tpe As Type In types
            If tpe IsNot Nothing Then
              Select Case True
                ' Abstract types, interfaces included, are skipped. A concrete tBaseType itself
                ' passes IsAssignableFrom and is listed.
                Case tpe.IsAbstract : Continue For
                Case find.IsAssignableFrom(tpe) : klassen.Add(tpe.FullName)
                Case Else
              End Select
            End If 'tpe  nothing
          Next

        Next
      Catch ex As Exception

      End Try

      ' An exception during the walk or the scan ends it and returns the names gathered so far.
      Return klassen.ToArray
    End Function

    ''' <summary>
    ''' An ordinal, case-insensitive substring test. A Nothing source makes the nullable comparison
    ''' Nothing, which is handed to ExtensionsNullable.GetValue.
    ''' </summary>
    Public Shared Function Contains(ByVal source As String, ByVal toCheck As String) As Boolean
      Return Extensions.ExtensionsNullable.GetValue(source?.IndexOf(toCheck, System.StringComparison.OrdinalIgnoreCase) >= 0)
    End Function


  End Class

End Namespace
