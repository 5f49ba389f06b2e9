' Extension methods that set a table's primary key from column names and fold one column of a set
' of rows into a single Double. GetNextSort uses that fold to find the next free number in a sort
' column. Values are read through the GetDouble row extension, so a null cell reads as 0. The
' aggregation loop skips null cells for every function except FIRST.
Imports System.Runtime.CompilerServices
Imports DorraLor.En

Namespace Extensions
Public Module mExtensionsDataTable

    <Extension()>
    Public Sub InitPrimaryKey(ByVal Tb As DataTable, ByVal ColumnName As String)
        InitPrimaryKey(Tb, {ColumnName})
    End Sub

    <Extension()>
    Public Sub InitPrimaryKey(ByVal Tb As DataTable, ByVal ColumnNames As IEnumerable(Of String))
        ' Columns are looked up by name in the order given, so the key's column order follows
        ' ColumnNames.
        Dim NeuePrimaryKey(ColumnNames.Count - 1) As DataColumn
        Dim Index As Int32
        For Each item In ColumnNames
            NeuePrimaryKey(Index) = Tb.Columns(item)
            Index += 1
        Next
        Tb.PrimaryKey = NeuePrimaryKey
    End Sub

    <Extension()>
    Public Function Hole_AggregatValue(ByVal Table As DataTable, ByVal AggregatFunction As Aggregat, ByVal FN_Aggregieren As String) As Double
        Return Hole_AggregatValue(Table.Rows.AsListOfT(Of DataRow)(), AggregatFunction, FN_Aggregieren)
    End Function

    <Extension()>
    Public Function Hole_AggregatValue(ByVal Rows As IEnumerable(Of DataRow), ByVal AggregatFunction As Aggregat, ByVal FN_Aggregieren As String) As Double
        ' An empty sequence yields 0 for every aggregate, before any row is touched.
        If Rows.Count <= 0 Then Return 0
        Dim erster_Wert As Boolean = True
        Dim Table As DataTable = Rows(0).Table
        Dim Result As Double = 0D
        For Each Row As DataRow In Rows
            Dim Value As Double = Row.GetDouble(FN_Aggregieren)
            ' Only the first row seeds the result: MAX starts from Double.MinValue and MIN from
            ' Double.MaxValue so any real value replaces them, while FIRST returns the first row's
            ' value at once, 0 if that cell is null.
            If erster_Wert Then
                erster_Wert = False
                Select Case AggregatFunction
                    Case Aggregat.SUM
                    Case Aggregat.AVG
                    Case Aggregat.COUNT
                    Case Aggregat.MAX
                        Result = Double.MinValue
                    Case Aggregat.MIN
                        Result = Double.MaxValue
                    Case Aggregat.FIRST
                        Return Value
                End Select
            End If

            ' Null cells add nothing, so COUNT counts only non-null cells.
            If Row.IsNull(FN_Aggregieren) = False Then
                Select Case AggregatFunction
                    Case Aggregat.SUM, Aggregat.AVG
                        Result += Value
                    Case Aggregat.MAX
                        If Result < Value Then Result = Value
                    Case Aggregat.MIN
                        If Result > Value Then Result = Value
                    Case Aggregat.COUNT
                        Result += 1
                End Select
            End If
        Next
        Select Case AggregatFunction
            ' The divisor counts all rows, null ones included: values 2, null, 4 give 6 / 3 = 2.
            Case Aggregat.AVG
                Result /= Rows.Count
        End Select
        Return Result
    End Function


    ''' <summary>
    ''' Gibt den nächsten, nicht belegten Wert in einem durch Nummer gekennzeichneten Feld zurück.
    ''' </summary>
    ''' <param name="Table">Quell-Tabelle</param>
    ''' <param name="FiednameSort">Feldname der Spalte, die den nächst-nicht-belegten Wert erhalten soll.</param>
    ''' <returns>Der nächst-nicht-belegte Wert (beginnend mit eins)</returns>
    <Extension()>
    Public Function GetNextSort(ByVal Table As DataTable, ByVal FiednameSort As String) As Integer
        ' An empty table yields 1.
        If Table.Rows.Count = 0 Then Return 1
        Dim sortValue = Hole_AggregatValue(Table.Rows.AsListOfT(Of DataRow)(), Aggregat.MAX, FiednameSort)
        ' Double.MinValue survives only when every cell was null, so such a column also starts at
        ' 1.
        If sortValue = Double.MinValue Then Return 1
        ' CInt rounds to the nearest integer before one is added: a maximum of 7 gives 8.
        Return CInt(sortValue) + 1
    End Function

End Module
End Namespace
