' Gives fBaseDx forms argument objects for input and output, each created on first read so the
' getters never return Nothing. The generic pair builds these defaults through the New constraint.
' fBaseDxWithArgumntsInOut uses fixed argument types instead, built by overridable factory
' methods.
Option Strict On

Imports DevExpress.XtraEditors


Namespace Dx.Forms


    Public Class BaseForm(Of tArgsIn As New)
        Inherits fBaseDx

        Private _ArgsIn As tArgsIn
        ''' <summary>
        ''' Assigning Nothing is allowed. The next Get then builds a fresh default instance, so
        ''' reads still never return Nothing.
        ''' </summary>
        Public Property ArgsIn As tArgsIn
            Get
                If _ArgsIn Is Nothing Then
                    _ArgsIn = New tArgsIn
                End If
                Return _ArgsIn
            End Get
            Set(value As tArgsIn)
                _ArgsIn = value
            End Set
        End Property
    End Class


    Public Class BaseForm(Of tArgsIn As New, tArgsOut As New)
        Inherits BaseForm(Of tArgsIn)

        Private _ArgsOut As tArgsOut
        ''' <summary>
        ''' Hidden from the designer and the property grid, so the output object is never written
        ''' into designer-generated code.
        ''' </summary>
        <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
        <System.ComponentModel.Browsable(False)>
        Public Property ArgsOut As tArgsOut
            Get
                If _ArgsOut Is Nothing Then
                    _ArgsOut = New tArgsOut
                End If
                Return _ArgsOut
            End Get
            Set(value As tArgsOut)
                _ArgsOut = value
            End Set
        End Property
    End Class


    Public Class fBaseDxWithArgumntsInOut
        Inherits fBaseDx

        Private _ArgsIn As WinForms.Forms.FormsArgumentsIn
        Public ReadOnly Property ArgsIn As WinForms.Forms.FormsArgumentsIn
            Get
                If _ArgsIn Is Nothing Then
                    ' The factory runs only on the first read, and later reads return the cached
                    ' instance. An override is therefore called at most once per form while the
                    ' field stays set.
                    _ArgsIn = GetArgsIn()
                End If
                Return _ArgsIn
            End Get
        End Property

        Private _ArgsOut As WinForms.Forms.FormsArgumentsOut
        Public ReadOnly Property ArgsOut As WinForms.Forms.FormsArgumentsOut
            Get
                If _ArgsOut Is Nothing Then
                    _ArgsOut = GetArgsOut()
                End If
                Return _ArgsOut
            End Get
        End Property

        ''' <summary>
        ''' Subclasses can override either factory to return a derived argument type. The base
        ''' versions return plain new instances.
        ''' </summary>
        Protected Overridable Function GetArgsOut() As WinForms.Forms.FormsArgumentsOut
            Return New WinForms.Forms.FormsArgumentsOut
        End Function

        Protected Overridable Function GetArgsIn() As WinForms.Forms.FormsArgumentsIn
            Return New WinForms.Forms.FormsArgumentsIn
        End Function

    End Class
End Namespace
