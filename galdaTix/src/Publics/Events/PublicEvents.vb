' Public event arguments and module-level events let callers observe drawing and text replacement.
' Code inside the assembly builds the argument object and calls the Friend On... helper, which
' raises the shared event, and handlers can read or change the argument before control returns to
' that code.
Imports System.ComponentModel
Imports galdaTix.Base.Replace
Imports galdaTix.Draw
Imports galdaTix.Intern.Base

Namespace Publics.Events


    ''' <summary>
    ''' It derives from CancelEventArgs, so a handler can set Cancel to True, and this takes effect
    ''' only where the raising code reads e.Cancel afterwards.
    ''' </summary>
    Public Class eBeforeCreateDrawingObjects
        Inherits CancelEventArgs

        Private mDrawArguments As DrawArguments

        Public Property DrawArguments As DrawArguments
            Get
                Return mDrawArguments
            End Get
            Private Set(value As DrawArguments)
                mDrawArguments = value
            End Set
        End Property

        ''' <summary>
        ''' The constructor is Friend, so only this assembly creates these arguments.
        ''' </summary>
        Friend Sub New(DrawArguments As DrawArguments)
            Me.DrawArguments = DrawArguments
        End Sub

    End Class

    Public Class eReplacingText
        Inherits EventArgs
        Public ReadOnly Property ErsetzValue As ErsetzValue
        Public ReadOnly Property OB_mit_Values As Object
        ''' <summary>
        ''' This property is writable and the constructor leaves it Nothing, so a handler can supply
        ''' the text, while ErsetzValue and the source object stay read-only.
        ''' </summary>
        Public Property TextToReplace As String

        Friend Sub New(ErsetzValue As ErsetzValue, OB_mit_Values As Object)
            Me._ErsetzValue = ErsetzValue
            Me._OB_mit_Values = OB_mit_Values
        End Sub


    End Class


    Public Module mPublicsEvents

        Public Event BeforeCreateDrawingObjects(Sender As Drawer, e As eBeforeCreateDrawingObjects)

        ''' <summary>
        ''' RaiseEvent with no subscribers does nothing and leaves e unchanged.
        ''' </summary>
        Friend Sub OnBeforeCreateDrawingObjects(Sender As Drawer, e As eBeforeCreateDrawingObjects)
            RaiseEvent BeforeCreateDrawingObjects(Sender, e)
        End Sub

        Public Event ReplacingText(Sender As Object, e As eReplacingText)

        Friend Sub OnReplacingText(Sender As Object, e As eReplacingText)
            RaiseEvent ReplacingText(Sender, e)
        End Sub

    End Module
End Namespace
