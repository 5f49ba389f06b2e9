' Narrows a framework PropertyChangingEventArgs to the library's own subclass from
' PropertyChangedBase.
Option Strict On
Option Explicit On
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports DorraLor.Helpers.PropertyChangedBase

Namespace Extensions


    Public Module ExtensionsComponentModel

        <Extension()>
        Public Function ToTypedEventArgs(Value As ComponentModel.PropertyChangingEventArgs) As PropertyChangingEventArgs
            ' TryCast yields Nothing for any other PropertyChangingEventArgs, so callers must
            ' check the result.
            Return TryCast(Value, PropertyChangingEventArgs)
        End Function


    End Module


End Namespace
