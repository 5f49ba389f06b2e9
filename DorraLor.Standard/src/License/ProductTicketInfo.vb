' Extends TicketInfo with a product number, the ticket counterpart of ProductCustomerInfo with the
' same FlagInt 33270 and display name. Changes go through SetValue with the literal property name,
' which must be kept in step when renaming.
Imports DorraLor.Attributes
Imports DorraLor.License
Imports System.ComponentModel.DataAnnotations

Namespace License
  ''' <summary>
  ''' Kundenbezogene Datenbasisklasse fuer ein Programm.
  ''' </summary>
  <Serializable>
  Public Class ProductTicketInfo
    Inherits TicketInfo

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
