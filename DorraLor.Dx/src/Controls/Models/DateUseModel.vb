Imports System.ComponentModel.DataAnnotations

Imports DorraLor.Helpers
Namespace Controls.Models

Public Class DateUseModel
    Inherits PropertyChangedBase
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Assigns through the property setters, not the backing fields, so both values go through
    ''' SetValue like any later change.
    ''' </summary>
    Public Sub New(ByVal [Date] As Date, ByVal DateUse As Boolean)
        Me.Date = [Date]
        Me.DateUse = DateUse
    End Sub

    ''' <summary>
    ''' A new model defaults to today's date with the time cut off, and DateUse is True.
    ''' </summary>
    Private _Date As Date = Now.Date
    ''' <summary>
    ''' The Display name is the label that DataAnnotations-aware UI shows for this property.
    ''' </summary>
    <Display(Name:="Datum")>
    Public Property [Date] As Date
        Get
            Return Me._Date
        End Get
        Set(ByVal Value As Date)
            ' NameOf keeps the name passed to SetValue in step with the property if it is renamed.
            SetValue(_Date, Value, NameOf([Date]))
        End Set
    End Property

    Private _DateUse As Boolean = True
    ''' <summary>
    ''' Name gives the short label and Description the longer text for the same flag.
    ''' </summary>
    <Display(Name:="nutzen", Description:="Datum nutzen")>
    Public Property DateUse As Boolean
        Get
            Return Me._DateUse
        End Get
        Set(ByVal Value As Boolean)
            SetValue(_DateUse, Value, NameOf(DateUse))
        End Set
    End Property
End Class

End Namespace
