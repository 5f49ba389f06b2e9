' Base classes for displayable items that track edits. WebItemBase only adds an expandable type
' converter for property grids. WebItemBaseIdChanged marks itself changed whenever the base raises
' PropertyChanged and adds an Id setter routed through SetValue. WebItemBaseIdNameDate adds a Name
' set the same way and a creation time stamped in UTC, which is shown in local time.
' ReSetIsChanged clears the flag across a list. Because IsChanged is a plain auto property,
' setting it raises no event of its own.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports DorraLor
Imports DorraLor.Helpers

Namespace Models.Base
<TypeConverter(GetType(ExpandableObjectConverter))>
Public MustInherit Class WebItemBase
    Inherits PropertyChangedBase

End Class

Public MustInherit Class WebItemBaseIdChanged
    Inherits WebItemBase

    Private Sub WebItemBaseIdChanged_PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Handles MyBase.PropertyChanged
        IsChanged = True
    End Sub

    Private _Id As Integer = 0
    <Display(Name:="Id")>
    Public Property Id As Integer
        Get
            Return _Id
        End Get
        Set(value As Integer)
            SetValue(_Id, value)
        End Set
    End Property
    Public ReadOnly Property IsNew As Boolean
        Get
            ' Only negative ids count as new, so the default 0 does not: Id -1 gives True and Id 0
            ' gives False.
            Return Id < 0
        End Get
    End Property

    <Display(Name:="Mod", ShortName:="", Description:="ist geändert")>
    Public Property IsChanged As Boolean

    Public Overrides Function ToString() As String
        ' Id 5 gives "5*" when changed and "5" otherwise.
        Return $"{Id}{If(IsChanged, "*", String.Empty)}"
    End Function

    ''' <summary>
    ''' Clears the flag on each item; a Nothing list throws when the loop starts.
    ''' </summary>
    Public Shared Sub ReSetIsChanged(Lst As IEnumerable(Of WebItemBaseIdChanged))
        For Each x In Lst
            x.IsChanged = False
        Next
    End Sub

End Class

Public MustInherit Class WebItemBaseIdNameDate
    Inherits WebItemBaseIdChanged

    Private _Name As String
    <Display(Name:="Name", ShortName:="Name", Description:="")>
    Public Property Name As String
        Get
            Return _Name
        End Get
        Set(value As String)
            SetValue(_Name, value)
        End Set
    End Property


    ''' <summary>
    ''' Set to the current UTC time when the object is constructed; it is a plain property, so it
    ''' can be overwritten afterwards.
    ''' </summary>
    Public Property DateUtcCreated As Date = Date.UtcNow

    <Display(Name:="Datum-Erzeugt", ShortName:="Datum\nErzeugt", Description:="das Erstellungs UTC-Datum")>
    <Attr.Daten.Format(DisplayFormat:="dd.MM.yy HH:mm:ss", FormatType:=DorraLor.En.Dx.FormatType.DateTime)>
    Public ReadOnly Property DateLocalCreated As Date
        Get
            ' Computed on each read from DateUtcCreated, so it follows any change to the stored
            ' UTC value.
            Return FktDate.GetLokalDateFromUtcDate(DateUtcCreated)
        End Get
    End Property


    Public Overrides Function ToString() As String
        ' For example, Id 5 changed with Name "Alpha" gives "5*, Alpha".
        Return $"{MyBase.ToString}, {Name}"
    End Function

End Class
End Namespace
