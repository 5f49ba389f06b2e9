' Class-level counterpart of VarInfoAttribute that holds a single variable key. The key starts as
' an empty string and lives in a protected field, so derived attributes can set it without going
' through the property.
Imports System

Namespace Attributes

''' <summary>
''' the print variable key of a Class
''' </summary>
    <Serializable()> _
    <AttributeUsage(AttributeTargets.Class)> _
    Public Class VarInfoClassAttribute
        Inherits Attribute
#Region "Members"

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal VarName As String)
            MyBase.New()
            Me.mVarName = VarName
        End Sub

        Protected mVarName As String = ""

        Public Property VarName() As String
            Get
                Return Me.mVarName
            End Get

            Set(ByVal value As String)
                Me.mVarName = value
            End Set
        End Property

#End Region

    End Class

End Namespace
