' Keeps a process-wide registry of metadata for XPO persistent types. XpoInfos is created on first
' access, maps full type names to XpoInfo entries, and creates an entry whenever an unknown type
' is requested. Each XpoInfo fetches its XPClassInfo and persistent-property map only when first
' read and caches them, so instance creation and reflection run once per entry.
Imports DevExpress.Xpo
Imports DevExpress.Xpo.Metadata

Namespace Xpo

Public Class GlobalInfos

#Region "Descs"

    Private Shared _xpoInfos As XpoInfoList

    Public Shared ReadOnly Property XpoInfos() As XpoInfoList
        Get
            If _xpoInfos Is Nothing Then
                _xpoInfos = New XpoInfoList()
            End If
            Return _xpoInfos
        End Get
    End Property


    ''' <summary>
    ''' Keyed by the full type name including namespace, so lookups by Type and by generic argument
    ''' reach the same entry.
    ''' </summary>
    Public Class XpoInfoList

        Inherits SortedDictionary(Of String, XpoInfo)

        ''' <summary>
        ''' The inherited SortedDictionary.Add throws when the key is already present, so
        ''' registering the same type twice here fails; Item, by contrast, reuses the existing
        ''' entry.
        ''' </summary>
        Public Overloads Sub Add(Of T As {XPBaseObject, New})()

            Add(New XpoInfo(Of T)())

        End Sub

        Public Overloads Function Add(Type As Type) As XpoInfo

            Dim XpoInfo As New XpoInfo(Type)
            Add(XpoInfo)
            Return XpoInfo

        End Function

        Public Overloads Sub Add(XpoInfo As XpoInfo)

            ' Resolves to the inherited two-argument Add, with the full type name as the key.
            Add(GetKey(XpoInfo.Type), XpoInfo)

        End Sub


        Public Overloads Function Item(Of T As {XPBaseObject, New})() As XpoInfo

            Return Item(GetType(T))

        End Function

        Public Overloads Function Item(Type As Type) As XpoInfo

            Dim Key As String = GetKey(Type)

            ' Lookup never fails for a new type: a missing entry is created, stored and returned.
            If ContainsKey(Key) Then
                Return MyBase.Item(Key)
            Else
                Return Add(Type)
            End If

        End Function

        Public Shared Overloads Function GetKey(Type As Type) As String

            Return Type.FullName

        End Function

    End Class


    Public Class XpoInfo

        Public ReadOnly Property Type As Type

        Sub New(Type As Type)
            _Type = Type
        End Sub

        Private _ClassInfo As XPClassInfo = Nothing
        Public ReadOnly Property ClassInfo As XPClassInfo
            Get
                If _ClassInfo Is Nothing Then
                    ' ClassInfo is read from an instance produced by GetInstanceOfType, only on
                    ' first access; later reads use the cached value.
                    Dim XpoObj As XPBaseObject = GetInstanceOfType(Type)
                    _ClassInfo = XpoObj.ClassInfo
                End If
                Return _ClassInfo
            End Get
        End Property

        Private _PersistentProperties As SortedDictionary(Of String, ReflectionPropertyInfo) = Nothing
        Public ReadOnly Property PersistentProperties As SortedDictionary(Of String, ReflectionPropertyInfo)
            Get
                If _PersistentProperties Is Nothing Then
                    ' Reading this property also loads ClassInfo if that has not happened yet.
                    _PersistentProperties = GetPersistentPropertiesFromClassInfo(ClassInfo)
                End If
                Return _PersistentProperties
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return Type.Name
        End Function

    End Class

    Public Class XpoInfo(Of T As {XPBaseObject, New})
        Inherits XpoInfo

        Sub New()
            ' Passes GetType(T), so this entry gets the same key as one created from the Type.
            MyBase.New(GetType(T))
        End Sub

    End Class

#End Region

End Class

End Namespace
