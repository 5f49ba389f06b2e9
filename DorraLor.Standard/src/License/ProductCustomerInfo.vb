' Extends AccountBase with a product number, tying the customer account data to one product. The
' setter goes through SetValue with the literal property name. Its FlagInt 33270 and display name
' match ProductTicketInfo.ProductNumber.
Imports DorraLor.Attributes
Imports DorraLor.Models
Imports System.ComponentModel.DataAnnotations

Namespace License
  ''' <summary>
  ''' Kundenbezogene Datenbasisklasse fuer ein Programm.
  ''' </summary>
  <Serializable>
  Public Class ProductCustomerInfo
    Inherits AccountBase

#Region "Properties"

    Private _ProductNumber As Integer

    ''' <summary>
    ''' Nummer der Artikels
    ''' </summary>
    ''' <returns></returns>
    <FlagInt(33270)>
    <Display(Name:="Produktnummer")>
    Public Property ProductNumber As Integer
      Get
        Return _ProductNumber
      End Get
      Set(value As Integer)
        SetValue(_ProductNumber, value, "ProductNumber")
      End Set
    End Property

#End Region

  End Class

End Namespace
