' Combines two DateUseModel instances, one for the start and one for the end of a range, into one
' bindable object. The four public properties read and write straight through to the matching
' inner model, so the inner models hold all the state. Change notifications from the inner models
' arrive through their WithEvents fields, are renamed to this class's property names and are
' raised again, so a binding on DateFrom or DateToUse refreshes however the inner model was
' changed.
Imports DorraLor.Helpers
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema

Namespace Controls.Models
    Public Class DateUseFromToModel
        Inherits PropertyChangedBase

        ''' <summary>
        ''' Because these fields are WithEvents, assigning a new instance to one (as the second
        ''' constructor does) moves the handler from the old model to the new one.
        ''' </summary>
        Public WithEvents DateFromModel As New DateUseModel()
        Public WithEvents DateToModel As New DateUseModel()

        <[Display](Name:="Datum von")>
        Public Property DateFrom As Date
            Get
                Return DateFromModel.Date
            End Get
            Set(ByVal value As Date)
                DateFromModel.Date = value
            End Set
        End Property
        <[Display](Name:="nutzen", Description:="Datum von nutzen")>
        Public Property DateFromUse As Boolean
            Get
                Return DateFromModel.DateUse
            End Get
            Set(ByVal value As Boolean)
                DateFromModel.DateUse = value
            End Set
        End Property

        <[Display](Name:="Datum bis")>
        Public Property DateTo As Date
            Get
                Return DateToModel.Date
            End Get
            Set(ByVal value As Date)
                DateToModel.Date = value
            End Set
        End Property
        <[Display](Name:="nutzen", Description:="Datum bis nutzen")>
        Public Property DateToUse As Boolean
            Get
                Return DateToModel.DateUse
            End Get
            Set(ByVal value As Boolean)
                DateToModel.DateUse = value
            End Set
        End Property


        Public Sub New()
        End Sub


        ''' <summary>
        ''' Uses the given models in place of the default ones, so a change made through this object
        ''' or through the models directly is seen by both and still relayed.
        ''' </summary>
        Public Sub New(ByVal DateFromModel As DateUseModel, ByVal DateToModel As DateUseModel)
            Me.DateFromModel = DateFromModel
            Me.DateToModel = DateToModel
        End Sub

        ''' <summary>
        ''' Maps the inner name Date to DateFrom and DateUse to DateFromUse, so a change of
        ''' DateFromModel.Date is raised again as DateFrom; any other property name is dropped.
        ''' </summary>
        Private Sub DateFromModel_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles DateFromModel.PropertyChanged
            Dim s As String
            Select Case e.PropertyName
                Case NameOf(DateUseModel.Date)
                    s = NameOf(DateFrom)
                Case NameOf(DateUseModel.DateUse)
                    s = NameOf(DateFromUse)
                Case Else
                    Return
            End Select
            MyBase.OnPropertyChanged(New System.ComponentModel.PropertyChangedEventArgs(s))
        End Sub

        Private Sub DateToModel_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles DateToModel.PropertyChanged
            Dim s As String
            Select Case e.PropertyName
                Case NameOf(DateUseModel.Date)
                    s = NameOf(DateTo)
                Case NameOf(DateUseModel.DateUse)
                    s = NameOf(DateToUse)
                Case Else
                    Return
            End Select
            MyBase.OnPropertyChanged(New System.ComponentModel.PropertyChangedEventArgs(s))
        End Sub

        ''' <summary>
        ''' Sets the four values through the properties, so each one reaches its inner model and any
        ''' notification that model raises is relayed.
        ''' </summary>
        Public Sub Init(ByVal DateFrom As Date, ByVal DateFromUse As Boolean, ByVal DateTo As Date, ByVal DateToUse As Boolean)
            Me.DateFrom = DateFrom
            Me.DateFromUse = DateFromUse
            Me.DateTo = DateTo
            Me.DateToUse = DateToUse
        End Sub

    End Class

End Namespace
