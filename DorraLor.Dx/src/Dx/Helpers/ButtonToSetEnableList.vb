' A list of ButtonToSetEnable entries that registers bar items or controls under an enabling rule
' and then updates them together from one navigation. The Add_Btn overloads return the entry they
' create, and the Add_Btns overloads give a whole group of items the same rule.
Imports DorraLor.En
Imports DorraLor.Interfaces
Imports DevExpress.XtraBars

Namespace Dx.Helpers
Public Class ButtonToSetEnableList
    Inherits List(Of ButtonToSetEnable)

    Public Function Add_Btn(Button As BarItem, EnablenWie As EnablenWie) As ButtonToSetEnable
        Dim ret As New ButtonToSetEnable(Button, EnablenWie)
        Add(ret)
        Return ret
    End Function

    Public Function Add_Btn(Button As Control, EnablenWie As EnablenWie) As ButtonToSetEnable
        Dim ret As New ButtonToSetEnable(Button, EnablenWie)
        Add(ret)
        Return ret
    End Function

    Public Sub Add_Btns(Buttons As IEnumerable(Of Control), EnablenWie As EnablenWie)
        For Each Button In Buttons
            Add_Btn(Button, EnablenWie)
        Next
    End Sub

    Public Sub Add_Btns(EnablenWie As EnablenWie, ParamArray Buttons() As BarItem)
        For Each Button In Buttons
            Add_Btn(Button, EnablenWie)
        Next
    End Sub

    ''' <summary>
    ''' Entries are updated in the order they were added, and each one applies its own rule against
    ''' the same Nav. An empty list changes nothing.
    ''' </summary>
    Public Sub SetEnable(Nav As INavigation)
        For Each Button In Me
            Button.SetEnable(Nav)
        Next
    End Sub

End Class
End Namespace
