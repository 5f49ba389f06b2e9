' Converts a Visual Basic MsgBoxResult into a Windows Forms DialogResult.
Imports System.Runtime.CompilerServices

Namespace Extensions
    Public Module ExtensionsDialogs

        ''' <summary>
        ''' converts to dialogesult
        ''' </summary>
        ''' <param name="MsgBoxResult"></param>
        ''' <returns></returns>
        <Extension>
        Public Function ToDialogResult(MsgBoxResult As MsgBoxResult) As DialogResult
            ' The cast keeps the numeric value, which relies on both enums sharing values. For
            ' example, MsgBoxResult.Yes becomes DialogResult.Yes.
            Return CType(MsgBoxResult, DialogResult)
        End Function

    End Module
End Namespace
