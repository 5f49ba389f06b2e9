' Filters a sequence of WinForms Binding objects by the type of their bound control, or looks up
' one binding by property name and data member. Null entries are skipped throughout. The list
' builders return a new list that is empty when nothing matches. The lookups return the first
' match or Nothing.
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms


Namespace Extensions

Public Module ExtensionsBinding

    ''' <summary>
    ''' Keeps, in input order, the Binding objects whose Control is a TTT or derives from it.
    ''' TryCast yields Nothing for any other control, so those bindings are dropped.
    ''' </summary>
    <Extension>
    Function GetAllBindingsMitControlTyp(Of TTT As Control) _
        (Bindings As IEnumerable(Of Binding)) As List(Of Binding)

        Dim Result As New List(Of Binding)

        For Each B As Binding In Bindings
            If Not B Is Nothing Then
                Dim CO As TTT = TryCast(B.Control, TTT)
                If Not CO Is Nothing Then
                    Result.Add(B)
                End If
            End If
        Next
        Return Result
    End Function
    ''' <summary>
    ''' Uses the same filter as GetAllBindingsMitControlTyp but returns the controls, already typed
    ''' as TTT. A control bound several times appears once per binding.
    ''' </summary>
    <Extension>
    Function GetAllControls(Of TTT As Control) _
        (Bindings As IEnumerable(Of Binding)) As List(Of TTT)

        Dim Result As New List(Of TTT)

        For Each B As Binding In Bindings
            If Not B Is Nothing Then
                Dim CO As TTT = TryCast(B.Control, TTT)
                If Not CO Is Nothing Then
                    Result.Add(CO)
                End If
            End If
        Next
        Return Result
    End Function


    ''' <summary>
    ''' Returns the control of every non-null binding without type filtering, so a control with
    ''' several bindings is listed repeatedly.
    ''' </summary>
    <Extension>
    Function GetAllControls _
        (Bindings As IEnumerable(Of Binding)) As List(Of Control)

        Dim Result As New List(Of Control)

        For Each B As Binding In Bindings
            If Not B Is Nothing Then
                Result.Add(B.Control)
            End If
        Next
        Return Result
    End Function
    ''' <summary>
    ''' Funktion sucht im Binding den entsprechenden PropertyName und gibt das Binding zurück.
    ''' Wenn dieser nicht gefunden wurde, wird Nothing returniert.
    ''' </summary>
    ''' <param name="Bindings">Bindingliste - Hier müsste das Binding übergeben werden.</param>
    ''' <param name="PropertyName">Name der Property, als default EditValue</param>

    <Extension()>
    Public Function FindBindingForPropertyName(Bindings As BindingsCollection, _
                                Optional PropertyName As String = "EditValue") As Binding
        For Each B As Binding In Bindings
            If B Is Nothing Then Continue For
            ' The first binding whose PropertyName equals the argument wins. With the default
            ' argument, this finds the EditValue binding.
            If B.PropertyName = PropertyName Then Return B
        Next
        Return Nothing
    End Function
    <Extension()>
    Public Function FindBindingForPropertyNameUndMemberName(Bindings As BindingsCollection, _
                                MemberName As String, _
                                Optional PropertyName As String = "EditValue") As Binding

        For Each B As Binding In Bindings
            If B Is Nothing Then Continue For
            If B.PropertyName = PropertyName Then
                ' BindingField is the last part of the data member path, so for the member
                ' "Order.Customer" it is compared as "Customer".
                If B.BindingMemberInfo.BindingField = MemberName Then
                    Return B
                End If
            End If
        Next
        Return Nothing
    End Function

End Module
End Namespace
