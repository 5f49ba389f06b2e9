' Validates that an XPO object's property value is not already used by another object of its
' class. The validator first rejects values listed in ValuesForNull unless AllowNull is set. It
' then searches the object's own session for an object of the same class with an equal value under
' the member name. Any hit fails the check, except when a saved object finds itself by key.
Imports System.ComponentModel.DataAnnotations
Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports DorraLor.Extensions

Namespace Attributes

    ''' <summary>
    ''' Validiert, ob der Wert eindeutig in der aktuellen Session ('this.Session') ist.
    ''' Ist es ein neu erzeugtes Element (noch nicht in der Datenbank), und es existiert
    ''' in der aktuellen Session einer mit diesem Wert, dann findet eine Wertevalidierung
    ''' statt. Also wenn der Wert verändert wird.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property, allowMultiple:=False)>
    Public Class UniqueInCurrentSessionAttribute
        Inherits ValidationAttribute

        Private Message As String = "Der Wert {0}='{1}' ist bereits vorhanden."
        Private MessageNull As String = "Der Wert {0} darf nicht leer sein."
        Private Property AllowNull As Boolean = False
        ''' <summary>
        ''' Values are matched with Object.Equals, so Nothing counts as empty only if this list
        ''' contains Nothing.
        ''' </summary>
        Private ValuesForNull As IEnumerable = {""}


        Public Sub New()
        End Sub
        Public Sub New(AllowNull As Boolean)
            Me.AllowNull = AllowNull
        End Sub
        Public Sub New(AllowNull As Boolean, ValuesForNull As IEnumerable)
            Me.New(AllowNull)
            Me.ValuesForNull = ValuesForNull
        End Sub
        Public Sub New(AllowNull As Boolean, ValuesForNull As IEnumerable,
                       Message As String, MessageNull As String)
            Me.New(AllowNull, ValuesForNull)
            Me.Message = Message
            Me.MessageNull = MessageNull
        End Sub

        Public Overrides Function IsValid(value As Object) As Boolean
            Return MyBase.IsValid(value)
        End Function
        Protected Overrides Function IsValid(value As Object, validationContext As ValidationContext) As ValidationResult
            Dim pname As String = validationContext.MemberName
            Dim dpname As String = validationContext.DisplayName
            ' VB's string comparison treats Nothing like an empty string, so a missing display
            ' name also falls back to the member name.
            If dpname = "" Then dpname = pname
            If Not AllowNull Then
                Dim isnull As Boolean = False
                For Each item In ValuesForNull
                    If Object.Equals(value, item) Then
                        isnull = True
                        Exit For
                    End If
                Next
                If isnull Then
                    Return New ValidationResult(String.Format(MessageNull, dpname, value), {pname})
                End If
            End If
            Dim refObj As XPBaseObject = Nothing
            ' This is an implicit cast, so the attribute works only on objects derived from
            ' XPBaseObject.
            Dim actObj As XPBaseObject = validationContext.ObjectInstance
            Try
                Dim Crit As New BinaryOperator(pname, value, BinaryOperatorType.Equal)
                refObj = actObj.Session.FindObject(actObj.ClassInfo, Crit)
            Catch ex As Exception
                ' The context is added to the exception's message and the same exception is
                ' rethrown, which keeps its stack trace.
                ex.InsertExMessage($"Validation-Fehler bei {validationContext?.ObjectInstance?.GetType}:", vbCrLf)
                Throw
            End Try
            If refObj Is Nothing Then
                Return Nothing
            Else
                ' For example, a saved object with key 5 that finds itself with its value
                ' unchanged passes. A new unsaved object whose value already belongs to key 5
                ' fails, and so does a saved object whose value matches key 7.
                If Not actObj.IsNewAndNotSaved Then
                    If Object.Equals(actObj.GetKeyFieldValue, refObj.GetKeyFieldValue) Then Return Nothing
                End If
                Return New ValidationResult(String.Format(Message, dpname, value), {pname})
            End If
        End Function

        Public Overrides ReadOnly Property RequiresValidationContext As Boolean
            Get
                Return True
            End Get
        End Property
    End Class
End Namespace
