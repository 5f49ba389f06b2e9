' Lists the registered TypeToUse entries, holding at most one per class when they are added
' through Add(Of T). Entries are looked up by their own class or by component type. The
' component-type lookup returns the first match in list order, so the order set by SortForIndex
' decides which of two overlapping entries wins.
Imports DorraLor.Extensions.ExtensionsListOfT

Namespace TypesToUse
    Public Class TypesToUse
        Inherits List(Of TypeToUse)

        Public Function Add(Of tTypeToUse As {New, TypeToUse})() As TypeToUse
            ' This calls the default property ItemByTypeToUse, which compares exact types. Calling
            ' Add twice for the same class returns the existing instance, while a subclass gets
            ' its own entry.
            Dim TypeToUse As TypeToUse = Me(GetType(tTypeToUse))
            If TypeToUse Is Nothing Then
                TypeToUse = Activator.CreateInstance(Of tTypeToUse)()
                MyBase.Add(TypeToUse)
            End If
            Return TypeToUse
        End Function
        Friend Sub InitStandard()
            Add(Of TypeToUseForm)()
            Add(Of TypeToUseSplitContainer)()
            Add(Of TypeToUseDataGridView)()
        End Sub

        Default Public ReadOnly Property ItemByTypeToUse(ByVal TypeToUse As Type) As TypeToUse
            Get
                For Each ToUse As TypeToUse In Me
                    ' This is an exact type match; a class derived from TypeToUse does not match
                    ' its base.
                    If ToUse.GetType Is TypeToUse Then Return ToUse
                Next
                Return Nothing
            End Get
        End Property
        Public ReadOnly Property ItemByTypeComponente(ByVal TypeComponente As Type) As TypeToUse
            Get
                For Each ToUse As TypeToUse In Me
                    ' The first hit wins: if an entry for Form comes before one for a Form
                    ' subclass, the subclass entry is never reached.
                    If ToUse.IsTypeComponente(TypeComponente) Then Return ToUse
                Next
                Return Nothing
            End Get
        End Property

        Public Function GetTypesList() As Type()
            ' When the list is empty, Lista(-1) creates an empty array.
            Dim Lista(Count - 1) As Type
            For I As Integer = 0 To Count - 1
                Lista(I) = Item(I).TypeComponente
            Next
            Return Lista
        End Function
        Public Sub SortForIndex()
            ' Sorting by SortIndex sets the order that ItemByTypeComponente searches.
            Me.SortItems(Function(x) x.SortIndex)
        End Sub

    End Class
End Namespace
