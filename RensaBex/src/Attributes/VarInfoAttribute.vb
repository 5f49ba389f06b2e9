' Property attribute that pairs a variable key with a format kind from TypFormatEnum, the same
' enum FktAllg.GetFormatedValue switches on. Both values sit in backing fields with defaults, so
' an attribute built with the empty constructor reports an empty key and Text format.
Imports System
Imports IOptiObjects

Namespace Attributes

    <Serializable>
    <AttributeUsage(AttributeTargets.Property)>
    Public Class VarInfoAttribute
        Inherits Attribute

        Public Sub New()
        End Sub

        ''' <summary>
        ''' TypFormat may be omitted; it then stays Text, the same as the field default.
        ''' </summary>
        Public Sub New(ByVal VarName As String, Optional ByVal TypFormat As TypFormatEnum = TypFormatEnum.Text)
            Me.VarName = VarName
            Me.TypFormat = TypFormat
        End Sub

        Private _VarName As String = ""
        ''' <summary>
        ''' some kind of key
        ''' </summary>
        Public Property VarName() As String
            Get
                Return Me._VarName
            End Get

            Set(ByVal value As String)
                Me._VarName = value
            End Set
        End Property


        Private _TypFormat As TypFormatEnum = TypFormatEnum.Text
        Public Property TypFormat() As TypFormatEnum
            Get
                Return Me._TypFormat
            End Get

            Set(ByVal value As TypFormatEnum)
                Me._TypFormat = value
            End Set
        End Property

    End Class

End Namespace
