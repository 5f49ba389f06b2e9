' Describes the simple lookup editor that a property or parameter attribute configures. Derived
' attributes fill a LookUpInfo with display, sort and popup settings and a LookUpFeldLst of
' LookUpFeld column definitions. Columns are added either from explicit values or from a
' PropertyInfo, whose DisplayAttribute and SortOrderAttribute supply the caption and sort order.
' Each column uses its FieldName as caption when none is set, and renders itself as a compact
' tagged text that ToString returns.
Imports System.ComponentModel.DataAnnotations
Imports System.Reflection
Imports DorraLor.Attr.Daten
Imports DorraLor.En.Dx
Imports DorraLor.Extensions

Namespace Attributes

    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Parameter)>
    Public MustInherit Class RepositoryItemLookUpAttribute
        Inherits RepositoryItemAttribute

        ''' <summary>
        ''' Creates LookUpInfos up front so derived attributes can set options and add columns
        ''' without creating the object themselves.
        ''' </summary>
        Protected Sub New()

            LookUpInfos = New LookUpInfo

        End Sub

        ''' <summary>
        ''' Grunddaten für das Const. 
        ''' </summary>
        ''' <returns></returns>
        Public Property LookUpInfos As LookUpInfo

        <Serializable>
        Public Class LookUpInfo

            Public Property DisplayMember As String

            Public Property ValueMember As String

            ''' <summary>
            ''' By default the list is sorted ascending by the column at index 0, shows column
            ''' headers and uses an empty NullText.
            ''' </summary>
            Public Property SortColumnIndex As Integer = 0
            Public Property SortOrder As ColumnSortOrder = ColumnSortOrder.Ascending

            Public Property ShowHeader As Boolean = True
            Public Property LookUpFelder As New LookUpFeldLst

            Public Property NullText As String = ""

            Public Property PopupWidth() As Integer = -1

            ''' <summary>
            ''' Höhe des Popup's oder Dropdown Feldes
            ''' </summary>
            ''' <returns></returns>
            Public Property PopupHeight() As Integer = 300

        End Class

        <Serializable>
        Public Class LookUpFeldLst

            Inherits List(Of LookUpFeld)

            Sub New()
                MyBase.New()
            End Sub

            ''' <summary>
            ''' Passes the values straight to the LookUpFeld constructor; assigning to Add sets the
            ''' VB return value.
            ''' </summary>
            Overloads Function Add(FieldName As String, Caption As String, Width As Integer,
                                   Optional FormatString As String = "",
                                   Optional FormatType As FormatType = FormatType.None,
                                   Optional SortOrder As ColumnSortOrder = ColumnSortOrder.None,
                                   Optional Alignment As HorzAlignment = HorzAlignment.Default) As LookUpFeld

                Dim neueLkupAufl = New LookUpFeld(FieldName, Caption, Width, FormatString, FormatType, SortOrder, Alignment)

                Me.Add(neueLkupAufl)

                Add = neueLkupAufl

            End Function

            ''' <summary>
            ''' Unlike the grid version, Width is used exactly as passed and no
            ''' GridColumnInfoAttribute is read. The caption comes from the DisplayAttribute's
            ''' ShortName, then its Name, then the property name, and a SortOrderAttribute, if
            ''' present, sets the sort order.
            ''' </summary>
            Overloads Function Add(PropInfoMitAttributes As PropertyInfo, Width As Integer) As LookUpFeld

                Dim neueLkupAufl = New LookUpFeld With {.FieldName = PropInfoMitAttributes.Name, .Width = Width}

                Dim att = PropInfoMitAttributes.GetFirstCustomAttribute(Of DisplayAttribute)(True)

                If att IsNot Nothing Then
                    neueLkupAufl.Caption = att.ShortName

                    If att.ShortName = "" Then neueLkupAufl.Caption = att.Name

                End If

                If neueLkupAufl.Caption = "" Then neueLkupAufl.Caption = neueLkupAufl.FieldName

                Dim sortAttr = PropInfoMitAttributes.GetFirstCustomAttribute(Of SortOrderAttribute)(True)

                If sortAttr IsNot Nothing Then
                    neueLkupAufl.SortOrder = sortAttr.SortOrder
                End If

                Me.Add(neueLkupAufl)

                Return neueLkupAufl

            End Function

        End Class

        ''' <summary>
        ''' Diese Klasse wird dazu verwendet, die Felder zu definieren,
        ''' die als LookUp-Felder angezeigt werden sollen
        ''' </summary>
        <Serializable>
        Public Class LookUpFeld

            Public Property FieldName As String
            Private _Caption As String
            ''' <summary>
            ''' Returns FieldName while _Caption is Nothing or empty, because VB compares Nothing as
            ''' equal to "". Assigning to Caption inside the getter sets the return value only.
            ''' </summary>
            Public Property Caption() As String
                Get
                    If _Caption = "" Then
                        Caption = FieldName

                    Else
                        Caption = _Caption
                    End If
                End Get

                Set(value As String)
                    _Caption = value
                End Set

            End Property

            Public Property Width As Integer

            Public Property FormatString As String

            Public Property FormatType As FormatType = FormatType.None

            Public Property SortOrder As ColumnSortOrder = ColumnSortOrder.None

            Public Property Alignment As HorzAlignment = HorzAlignment.Default

            Sub New()

            End Sub

            Sub New(FieldName As String, Caption As String, Width As Integer, FormatString As String, FormatType As FormatType, SortOrder As ColumnSortOrder, Alignment As HorzAlignment)

                Me.FieldName = FieldName
                Me.Caption = Caption
                Me.Width = Width
                Me.FormatString = FormatString
                Me.FormatType = FormatType
                Me.SortOrder = SortOrder
                Me.Alignment = Alignment

            End Sub

            ''' <summary>
            ''' Builds the same tagged text as the grid column. For example, FieldName "Menge",
            ''' caption "Anzahl", Width 0, no format and SortOrder None give "N:Menge#C:Anzahl#S:N",
            ''' because the zero width and the empty format are left out.
            ''' </summary>
            Public Function To_Text_Feldnamen() As String

                'erzeugt eine Textdarstellung vom LookUp Feld
                Dim result = ""

                result += "N:" & FieldName

                If FieldName <> Caption Then
                    result += "#C:" & Caption
                End If

                If Width > 0 Then
                    result += "#W:" & Width
                End If

                If FormatString <> "" Then
                    result += "#F:" & FormatString
                End If

                result += "#S:" + SortOrder.ToString.Substring(0, 1)

                Return result
            End Function

            ''' <summary>
            ''' Returns the tagged text, so the field shows as that text wherever it is converted to
            ''' a string.
            ''' </summary>
            Public Overrides Function ToString() As String

                Return To_Text_Feldnamen()

            End Function


        End Class

    End Class

End Namespace
