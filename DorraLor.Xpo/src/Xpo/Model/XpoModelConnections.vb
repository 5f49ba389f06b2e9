' Holds XpoModelConnection entries in a sorted dictionary and creates one per key at construction
' through the overridable CreateXpoModelConnection factory. The generic variant takes its keys
' from the member names of an enum. It lets callers index by enum value, which is turned into the
' same name string.
Namespace Xpo.Model

    ''' <summary>
    ''' Enum als key typiert, entfernt die key.tostring() aufrufe
    ''' </summary>
    ''' <typeparam name="tEnumType"></typeparam>
    ''' <remarks></remarks>
    <System.ComponentModel.DefaultProperty("ItemByEnum")>
    Public Class XpoModelConnections(Of tEnumType)
        Inherits XpoModelConnections

        Sub New()
            MyBase.New(GetType(tEnumType))
        End Sub

        <Global.System.Runtime.CompilerServices.IndexerName("ItemByEnum")> _
        Default Public ReadOnly Property Item(EnumValue As tEnumType) As XpoModelConnection
            Get
                ' An enum value without an entry makes the base indexer throw
                ' KeyNotFoundException; GetItemByEnumOrNothing returns Nothing instead.
                Return MyBase.Item(EnumValue.ToString)
            End Get
        End Property

        Public Function GetItemByEnumOrNothing(EnumValue As tEnumType) As XpoModelConnection
            If MyBase.ContainsKey(EnumValue.ToString) Then
                Return MyBase.Item(EnumValue.ToString)
            Else
                Return Nothing
            End If
        End Function

    End Class

    Public Class XpoModelConnections
        Inherits SortedDictionary(Of String, XpoModelConnection)

        Sub New()
        End Sub

        Sub New(EnumType As Type)
            ' Example: an enum with members Main and Archive yields entries keyed Archive and
            ' Main, in sorted order.
            Me.New(System.Enum.GetNames(EnumType))
        End Sub

        Sub New(Keys As IEnumerable(Of String))

            For Each Key In Keys

                ' This Overridable call runs a subclass override before the subclass constructor
                ' body, so the override cannot rely on fields set there.
                Dim XpoModelConnection = CreateXpoModelConnection(Key)
                ' An override may preset its own Key; only an empty Key is filled in, and the
                ' entry is still stored under the dictionary key.
                If XpoModelConnection.Key = "" Then
                    XpoModelConnection.Key = Key
                End If

                ' A duplicate key in the input makes Add throw ArgumentException.
                Me.Add(Key, XpoModelConnection)
            Next

        End Sub

        ''' <summary>
        ''' muss überschrieben werden um zb. eine App spezifische XpoModelConnection aufzumachen mit ein paar Erweiterungen
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overridable Function CreateXpoModelConnection(Key As String) As XpoModelConnection
            Return New XpoModelConnection(Key, "")
        End Function

        ''' <summary>
        ''' gibt ein neuen kopierten sortedDictionary mit allen key->session zurück
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetKeySessionSd() As SortedDictionary(Of String, DevExpress.Xpo.Session)

            Dim res As New SortedDictionary(Of String, DevExpress.Xpo.Session)

            For Each Key In Me.Keys
                ' GetSession is called for every entry now, so the copy holds the sessions
                ' returned at this moment and is not affected by later changes to this dictionary.
                res.Add(Key, Me(Key).GetSession())
            Next

            Return res
        End Function

    End Class

End Namespace
