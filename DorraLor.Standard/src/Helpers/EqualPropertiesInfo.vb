Imports DorraLor.Extensions
Imports DorraLor.Helpers

Namespace Helpers

    ''' <summary>
    ''' Hält gleiche Propertes von zwei Types (Klassen) in einer Liste fest (PropertyInfo2List)
    ''' </summary>
    ''' <remarks>
    ''' Wird genutzt, um dynamisch Querys etc. zu erzeugen.
    ''' </remarks>
    Public Class EqualPropertiesInfo


        ''' <summary>
        ''' The shared properties are computed once here and are not recomputed afterwards.
        ''' </summary>
        Friend Sub New(Type1 As Type, Type2 As Type, NichtUebernehmen As IEnumerable(Of String), NurGleicherPropertyTypeTypen As Boolean)
            _Type1 = Type1
            _Type2 = Type2
            _EqualProperties = FktClasses.HoleGleichnamigeProperties(Type1, Type2, NichtUebernehmen, NurGleicherPropertyTypeTypen)
        End Sub

        ''' <summary>
        ''' Type 1
        ''' </summary>
        ''' <returns></returns>
        Public ReadOnly Property Type1 As Type

        ''' <summary>
        ''' Type 2
        ''' </summary>
        ''' <returns></returns>
        Public ReadOnly Property Type2 As Type

        ''' <summary>
        ''' Die gleichen Properties
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>Die gleichen Properties, die mit HoleGleichnamigeProperties geliefert werden</remarks>
        Public ReadOnly Property EqualProperties As New FktClasses.PropertyInfo2List

        ''' <summary>
        ''' For example, three shared properties between Kunde and KundeDto give "3-Kunde_KundeDto".
        ''' </summary>
        Public Overrides Function ToString() As String
            Return CStr(EqualProperties.Count) & "-" & EqualPropertiesInfoDic.GetKey(Type1, Type2)
        End Function
    End Class

    ''' <summary>
    ''' Hält gleiche Propertes von zwei Types (Klassen) in Listen (EqualPropertiesInfo, PropertyInfo2List) je Typ-Kombination vor
    ''' </summary>
    ''' <remarks>
    ''' Wird genutzt, um dynamisch Querys etc. zu erzeugen.
    ''' </remarks>
    Public Class EqualPropertiesInfoDic
        Inherits SortedDictionary(Of String, EqualPropertiesInfo)

        ''' <summary>
        ''' This is read on every lookup. Switching it after entries exist builds keys that miss the
        ''' old entries, so those pairs are computed again under new keys. With short names,
        ''' same-named types from different namespaces share one entry.
        ''' </summary>
        Public Shared Property KeyIsFullname As Boolean = False

        ''' <summary>
        ''' Applied only when a pair is first created; existing entries keep the setting they were
        ''' built with.
        ''' </summary>
        Public Shared Property NurGleicherPropertyTypeTypen As Boolean = True

        Public Event ItemAdded As EventHandler(Of ItemAddedEventArgs)

        Public Function GetItemForTypes(Of T1, T2)() As EqualPropertiesInfo
            Return GetItemForTypes(GetType(T1), GetType(T2))
        End Function

        ''' <summary>
        ''' The key keeps the order of the types, so (A, B) and (B, A) are cached separately. A new
        ''' pair is computed with no excluded names and added before ItemAdded is raised, so
        ''' handlers already find it under the key.
        ''' </summary>
        Public Function GetItemForTypes(Type1 As Type, Type2 As Type) As EqualPropertiesInfo
            Dim key As String = GetKey(Type1, Type2)
            If Me.ContainsKey(key) Then
                Return Me(key)
            Else

                Dim epi = New EqualPropertiesInfo(Type1, Type2, New String() {}, NurGleicherPropertyTypeTypen)
                Me.Add(key, epi)
                OnItemAdded(key, epi)
                Return epi
            End If
        End Function

        Private Sub OnItemAdded(Key As String, EqualPropertiesInfo As EqualPropertiesInfo)
            RaiseEvent ItemAdded(Me, New ItemAddedEventArgs(Key, EqualPropertiesInfo))
        End Sub

        Public Class ItemAddedEventArgs
            Inherits EventArgs

            Public ReadOnly Property Key As String

            Public ReadOnly Property EqualPropertiesInfo As EqualPropertiesInfo


            Friend Sub New(Key As String, EqualPropertiesInfo As EqualPropertiesInfo)
                Me.Key = Key
                Me.EqualPropertiesInfo = EqualPropertiesInfo
            End Sub
        End Class

        Public Shared Function GetTypeKey(Type As Type) As String
            Return If(KeyIsFullname, Type.FullName, Type.Name)
        End Function

        Public Shared Function GetKey(Type1 As Type, Type2 As Type) As String
            Return $"{GetTypeKey(Type1)}_{GetTypeKey(Type2)}"
        End Function

        Public Overrides Function ToString() As String
            Return ExtensionsIEnumerable.ToStringLst(Me)
        End Function
    End Class

End Namespace
