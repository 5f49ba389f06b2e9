' Extension helpers that build an XPO filter step by step. Each Add… method takes the criteria
' variable by reference, wraps the field, value and comparison in a BinaryOperator, and replaces
' the variable with an And of the old and new parts. They all lead into the list overload of
' Combine, which skips Nothing entries, so a caller can start from Nothing and chain calls. The
' day helpers turn calendar days into a half-open range, and GetInfoText renders the result as
' text.
Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering


Namespace Extensions
Public Module ExtensionsCriteriaOperator

    ' Addiert eine zusätzliche Filterbedingung
    <Runtime.CompilerServices.Extension()>
    Public Sub AddValue(Of T)(ByRef CritOp As CriteriaOperator, Fieldname As String, Value As T, Optional OperatorType As BinaryOperatorType = BinaryOperatorType.Equal)
        ' CritOp is ByRef, so the caller's variable is updated; when it was Nothing, the result is
        ' just the new BinaryOperator, because Combine drops Nothing entries.
        CritOp = Combine(New CriteriaOperator() {CritOp, New BinaryOperator(Fieldname, Value, OperatorType)})
    End Sub

    <Runtime.CompilerServices.Extension()>
    Public Sub Add_Bool(ByRef CritOp As CriteriaOperator, Fieldname As String, Value As Boolean)
        ' The two-argument BinaryOperator compares with Equal; Add_String and Add_Guid work the
        ' same way.
        CritOp = Combine(New CriteriaOperator() {CritOp, New BinaryOperator(Fieldname, Value)})
    End Sub

    <Runtime.CompilerServices.Extension()>
    Public Sub Add_Int(ByRef CritOp As CriteriaOperator, Fieldname As String, Value As Integer, Optional OperatorType As BinaryOperatorType = BinaryOperatorType.Equal)
        CritOp = Combine(New CriteriaOperator() {CritOp, New BinaryOperator(Fieldname, Value, OperatorType)})
    End Sub

    <Runtime.CompilerServices.Extension()>
    Public Sub Add_Double(ByRef CritOp As CriteriaOperator, Fieldname As String, Value As Double, Optional OperatorType As BinaryOperatorType = BinaryOperatorType.Equal)
        CritOp = Combine(New CriteriaOperator() {CritOp, New BinaryOperator(Fieldname, Value, OperatorType)})
    End Sub

    <Runtime.CompilerServices.Extension()>
    Public Sub Add_String(ByRef CritOp As CriteriaOperator, Fieldname As String, Value As String)
        CritOp = Combine(New CriteriaOperator() {CritOp, New BinaryOperator(Fieldname, Value)})
    End Sub

    <Runtime.CompilerServices.Extension()>
    Public Sub Add_Guid(ByRef CritOp As CriteriaOperator, Fieldname As String, Value As Guid)
        CritOp = Combine(New CriteriaOperator() {CritOp, New BinaryOperator(Fieldname, Value)})
    End Sub

    <Runtime.CompilerServices.Extension()>
    Public Sub Add_Date(ByRef CritOp As CriteriaOperator, Fieldname As String, Value As Date, BinaryOperatorType As BinaryOperatorType)
        CritOp = Combine(New CriteriaOperator() {CritOp, New BinaryOperator(Fieldname, Value, BinaryOperatorType)})
    End Sub

    <Runtime.CompilerServices.Extension()>
    Public Sub Add_DateTagVon(ByRef CritOp As CriteriaOperator, Fieldname As String, Value As Date)
        ' Value.Date removes the time, so 15:30 on day D becomes field >= D 00:00 and the whole
        ' start day is included.
        CritOp = Combine(New CriteriaOperator() {CritOp, New BinaryOperator(Fieldname, Value.Date, BinaryOperatorType.GreaterOrEqual)})
    End Sub

    <Runtime.CompilerServices.Extension()>
    Public Sub Add_DateTagBisIncl(ByRef CritOp As CriteriaOperator, Fieldname As String, Value As Date)
        ' The upper bound is exclusive at midnight of the next day: any time on day D yields field
        ' < D+1 00:00, which keeps every timestamp of day D, including 23:59:59.
        CritOp = Combine(New CriteriaOperator() {CritOp, New BinaryOperator(Fieldname, Value.Date.AddDays(1), BinaryOperatorType.Less)})
    End Sub

    <Runtime.CompilerServices.Extension()>
    Public Sub Add_DateTagVonBisIncl(ByRef CritOp As CriteriaOperator _
                                     , Fieldname As String, Von As Date, BisIncl As Date, Optional FieldnameBis As String = "")
        ' Two conditions are added. With FieldnameBis empty, both apply to Fieldname; otherwise
        ' the lower bound applies to Fieldname and the upper bound to FieldnameBis, for example a
        ' start column and an end column.
        Add_DateTagVon(CritOp, Fieldname, Von)
        If FieldnameBis = "" Then FieldnameBis = Fieldname
        Add_DateTagBisIncl(CritOp, FieldnameBis, BisIncl)
    End Sub

    ' Addiert eine zusätzliche Filterbedingung
    <Runtime.CompilerServices.Extension()>
    Public Function Combine(ByVal Criteria As CriteriaOperator, ByVal Criterias As IEnumerable(Of CriteriaOperator)) As CriteriaOperator
        ' Criteria is appended after the others, so the And chain holds Criterias first; a Nothing
        ' Criteria is dropped by the list overload.
        Dim List As New List(Of CriteriaOperator)(Criterias)
        List.Add(Criteria)
        Return Combine(List)
    End Function

    <Runtime.CompilerServices.Extension()>
    Public Sub CombineRef(ByRef Criteria As CriteriaOperator, ByVal Criterias As IEnumerable(Of CriteriaOperator))
        ' Writes the combined result back into the caller's variable.
        Criteria = Combine(Criteria, Criterias)
    End Sub


    ' Kombiniert eine Liste von einzelnen criteria zu einem kombinierten Criteria
    <Runtime.CompilerServices.Extension()>
    Public Function Combine(ByVal Criterias As IEnumerable(Of CriteriaOperator)) As CriteriaOperator

        ' Result stays Nothing for an empty sequence or one that holds only Nothing, so callers
        ' must handle a Nothing filter.
        Dim Result As CriteriaOperator = Nothing

        For Each Criteria As CriteriaOperator In Criterias
            If Not Criteria Is Nothing Then
                If Result Is Nothing Then
                    Result = Criteria
                Else
                    ' Each non-Nothing entry is joined to the running result with And; for example
                    ' {A, Nothing, B} gives And(A, B).
                    Result = CriteriaOperator.And(Result, Criteria)
                End If
            End If
        Next

        Return Result

    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function GetInfoText(CrOp As CriteriaOperator, Optional Name As String = "") As String

        Dim ResStr As String = ""

        ' With Name "Filter" and a Nothing operator the text is "Filter = Nothing"; without a name
        ' only the operator text is returned.
        If Name <> "" Then ResStr = $"{Name} = "

        If CrOp Is Nothing Then
            ResStr &= "Nothing"
        Else
            ResStr &= CrOp.ToString
        End If

        Return ResStr

    End Function


End Module
End Namespace
