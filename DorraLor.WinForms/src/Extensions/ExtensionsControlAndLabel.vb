' Collects the Control of each ControlAndLabel pair into a new list, for code that needs the
' controls without their labels.
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms
Imports DorraLor.WinForms


Namespace Extensions

Public Module ExtensionsControlAndLabel

    <Extension()>
    Public Function GetControls(ControlAndLabels As IEnumerable(Of FktDataBinding.ControlAndLabel)) As List(Of Control)
        Dim Result As New List(Of Control)
        ControlAndLabels.ForEachOf(Sub(x) Result.Add(x.Control))
        Return Result
    End Function


End Module
End Namespace
