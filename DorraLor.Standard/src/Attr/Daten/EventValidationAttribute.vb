' Runs property validation through a shared event, so code outside the attribute decides whether a
' value is valid. The context-based IsValid clears Errors and raises EventValidation with an args
' object that carries this attribute, the value and the ValidationContext. A handler marks the
' args Handled and can add messages to e.Attribute.Errors. If no handler took the event and
' IsValidIfNotHandled is False, the attribute adds its own error. Any entry in Errors makes the
' result fail.
Imports System.ComponentModel.DataAnnotations
Imports DorraLor.Extensions
Namespace Attr.Daten
<AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)>
Public Class EventValidationAttribute : Inherits ValidationAttribute
    ''' <summary>
    ''' A handler must set Handled to True, or validation fails while IsValidIfNotHandled is False.
    ''' </summary>
    Public Class EventValidationEventArgs : Inherits EventArgs

        Public Sub New(Attribute As EventValidationAttribute, value As Object, validationContext As ValidationContext)
            Me._Attribute = Attribute
            Me._value = value
            Me._validationContext = validationContext
        End Sub

        Public ReadOnly Property Attribute As EventValidationAttribute

        Public ReadOnly Property value As Object
        Public ReadOnly Property validationContext As ValidationContext


        Public Property Handled As Boolean = False
    End Class
    Public Delegate Sub EventValidationEventHandler(Sender As Object, e As EventValidationEventArgs)
    ''' <summary>
    ''' The event is Shared, so every instance of this attribute raises the same event; handlers can
    ''' use e.Attribute.Key or validationContext to tell the cases apart.
    ''' </summary>
    Public Shared Event EventValidation As EventValidationEventHandler

    ''' <summary>
    ''' The args are returned so the caller can read Handled after all handlers have run.
    ''' </summary>
    Public Shared Function OnEventValidation(Sender As Object,
                                             Attribute As EventValidationAttribute,
                                             value As Object,
                                             validationContext As ValidationContext) As EventValidationAttribute.EventValidationEventArgs
        Dim e As New EventValidationAttribute.EventValidationEventArgs(Attribute, value, validationContext)
        OnEventValidation(Sender, e)
        Return e
    End Function

    Public Shared Sub OnEventValidation(Sender As Object,
                                        e As EventValidationEventArgs)
        RaiseEvent EventValidation(Sender, e)
    End Sub


    Public Sub New()
    End Sub

    Public Sub New(Key As String,
                   IsValidIfNotHandled As Boolean)
        Me.IsValidIfNotHandled = IsValidIfNotHandled
        Me.Key = Key
    End Sub


    Public Property IsValidIfNotHandled As Boolean = False
    Public Property Key As String = ""
    ''' <summary>
    ''' A handler can add messages here through e.Attribute; one entry is enough to fail validation.
    ''' </summary>
    Public Errors As New List(Of String)

    ''' <summary>
    ''' Returning True makes the DataAnnotations validator call the context overload, which is where
    ''' the event is raised.
    ''' </summary>
    Public Overrides ReadOnly Property RequiresValidationContext As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Only reports the Errors left by the last context-based run; it raises no event itself.
    ''' </summary>
    Public Overrides Function IsValid(value As Object) As Boolean
        Return Errors.Count = 0
    End Function

    Protected Overrides Function IsValid(value As Object, validationContext As ValidationContext) As ValidationResult
        ' Cleared first so messages from an earlier validation do not carry over into this result.
        Errors.Clear()
        Dim e = OnEventValidation(Me, Me, value, validationContext)
        ' Only when IsValidIfNotHandled is False does a missing handler count as an error.
        ' Otherwise an unhandled event passes.
        If Not Me.IsValidIfNotHandled AndAlso Not e.Handled Then
            Errors.Add($"EventValidation nicht behandelt für {Me.GetType}, {Me}")
        End If
        If Errors.Count = 0 Then
            Return ValidationResult.Success
        Else
            ' The message joins all collected errors, and the member name marks which property
            ' failed.
            Return New ValidationResult(Me.FormatErrorMessage(validationContext.MemberName), {validationContext.MemberName})
        End If
    End Function

    ''' <summary>
    ''' The name argument is ignored; the text comes only from Errors, joined by line breaks.
    ''' </summary>
    Public Overrides Function FormatErrorMessage(name As String) As String
        Return Errors.GetTextToStrings(vbCrLf)
    End Function

    Public Overrides Function ToString() As String
        Return $"Key='{Key}'"
    End Function
End Class
End Namespace
