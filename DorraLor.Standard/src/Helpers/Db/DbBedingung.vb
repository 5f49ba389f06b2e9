' Models column/value pairs (DbValue) and column/relation/value conditions (DbBedingung), with
' list types that build them either one by one or from parallel arrays. The lists can also split
' their contents back into parallel lists, in list order. CommandResult bundles four outcome
' fields into one object.
Imports DorraLor.Extensions

Namespace Helpers.Db
Public Class DbBedingungLst
    Inherits List(Of DbBedingung)

#Region "Add"

    ''' <summary>
    ''' The relation defaults to "=", and the new condition is returned so the caller can adjust it.
    ''' </summary>
    Public Overloads Function Add(ByVal ColumnName As String, ByVal Value As Object, Optional ByVal Relation As String = "=") As DbBedingung
        Dim dbb = New DbBedingung(ColumnName, Relation, Value)
        MyBase.Add(dbb)
        Return dbb
    End Function

#End Region


    Public Function GetColumnNames() As List(Of String)
        Dim Liste = New List(Of String)
        ' Index i in the names, relations and values lists always refers to the same condition,
        ' because all three keep list order.
        ForEach(Sub(x) Liste.Add(x.ColumnName))
        Return Liste
    End Function

    Public Function GetRelations() As List(Of String)
        Dim Liste = New List(Of String)
        ForEach(Sub(x) Liste.Add(x.Relation))
        Return Liste
    End Function

    Public Function GetValues() As List(Of Object)
        Dim Liste = New List(Of Object)
        ForEach(Sub(x) Liste.Add(x.Value))
        Return Liste
    End Function

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The loop follows ColumnNamesWhere, so ValuesWhere must be at least as long. RelationsWhere
    ''' may be shorter, and missing relations stay "=". Example: names {a, b} with relations
    ''' {"&lt;"} give a "&lt;" and b "=".
    ''' </summary>
    Public Sub New(ByVal ColumnNamesWhere As String(), ByVal RelationsWhere As String(), ByVal ValuesWhere As Object())
        For i = 0 To ColumnNamesWhere.Count - 1
            Dim DbB = New DbBedingung(ColumnNamesWhere(i), "=", ValuesWhere(i))
            If RelationsWhere.Count > i Then DbB.Relation = RelationsWhere(i)
            MyBase.Add(DbB)
        Next
    End Sub

End Class

Public Class DbBedingung
    Inherits DbValue

#Region "Properties"
    ''' <summary>
    ''' Holds the comparison text set by the caller; the list Add defaults it to "=".
    ''' </summary>
    Public Property Relation As String
#End Region

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal ColumnName As String, ByVal Relation As String, Value As Object)
        MyBase.New(ColumnName, Value)
        Me.Relation = Relation
    End Sub

End Class

Public Class DbValueLst
    Inherits List(Of DbValue)

#Region "Add"
    Public Overloads Function Add(ByVal ColumnName As String, ByVal Value As Object) As DbValue
        Dim dbv = New DbValue(ColumnName, Value)
        MyBase.Add(dbv)
        Return dbv
    End Function

    Public Overloads Function Add(ByVal ColumnName As String, ByVal Value As Object, ByVal UseValueAsParameter As Boolean) As DbValue
        Dim dbv = New DbValue(ColumnName, Value, UseValueAsParameter)
        MyBase.Add(dbv)
        Return dbv
    End Function

#End Region

    Public Function GetColumnNames() As List(Of String)
        Dim Liste = New List(Of String)
        ForEach(Sub(x) Liste.Add(x.ColumnName))
        Return Liste
    End Function

    Public Function GetValues() As List(Of Object)
        Dim Liste = New List(Of Object)
        ForEach(Sub(x) Liste.Add(x.Value))
        Return Liste
    End Function

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Values must have at least as many entries as ColumnNames.
    ''' </summary>
    Public Sub New(ByVal ColumnNames As String(), ByVal Values As Object())
        For index = 0 To ColumnNames.Count - 1
            Dim dbv = New DbValue(ColumnNames(index), Values(index))
            MyBase.Add(dbv)
        Next
    End Sub


End Class

Public Class DbValue

#Region "Properties"
    Public Property ColumnName As String
    Public Property Value As Object
    ''' <summary>
    ''' Defaults to True, and the two-argument constructor leaves it that way.
    ''' </summary>
    Public Property UseValueAsParameter As Boolean = True
#End Region

    Public Sub New()
    End Sub

    Public Sub New(ByVal ColumnName As String, ByVal Value As Object)
        Me.ColumnName = ColumnName
        Me.Value = Value
    End Sub

    Public Sub New(ByVal ColumnName As String, ByVal Value As Object, ByVal UseValueAsParameter As Boolean)
        Me.New(ColumnName, Value)
        Me.UseValueAsParameter = UseValueAsParameter
    End Sub

End Class

Public Class CommandResult

    Public Property Affected As Integer
    Public Property NewIdIntOnInsert As Integer
    Public Property ResultReader As Data.Common.DbDataReader
    Public Property ResultScalar As Object

    Public Sub New()
    End Sub

End Class
End Namespace
