' Describes the grid lookup editor that a property or parameter attribute configures. Derived
' attributes fill a GridLookUpInfo with display settings and a GridLookUpFeldLst of GridLookUpFeld
' column definitions. Columns enter that list in one of three ways: from column metadata
' registered in GlobalInfos.TypeColumnInfos, from reflection over a property's DisplayAttribute,
' SortOrderAttribute and GridColumnInfoAttribute, or from explicit values. Each column uses its
' Name as caption when none is set, and can render itself as a compact tagged text such as
' "N:Preis#W:80#S:N".
Imports System.ComponentModel.DataAnnotations
Imports System.Reflection
Imports DorraLor.Attr.Daten
Imports DorraLor.En.Dx
Imports DorraLor.Extensions
Imports DorraLor.Helpers

Namespace Attributes

#Disable Warning CA1063 ' Implement IDisposable Correctly

    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Parameter)>
    Public MustInherit Class RepositoryItemGridLookUpAttribute
        Inherits RepositoryItemAttribute

        ''' <summary>
        ''' Creates GridLookUpInfos before any derived constructor runs, so derived attributes can
        ''' set options and add columns without creating the object first.
        ''' </summary>
        Protected Sub New()
            GridLookUpInfos = New GridLookUpInfo
        End Sub

        ''' <summary>
        ''' The settings read when the editor is built; a derived attribute may also replace the
        ''' whole object through the setter.
        ''' </summary>
        Public Property GridLookUpInfos As GridLookUpInfo

        <Serializable>
        Public Class GridLookUpInfo

            Public Property DisplayMember As String
            Public Property ValueMember As String = ""
            Public Property NullText() As String
            Public Property RowFilter As String
            Public Property ShowFindPanel As Boolean = False
            Public Property ShowAutoFilterRow As Boolean = True
            Public Property ShowColumnHeaders As Boolean = True
            Public Property ShowIndicator As Boolean = False
            Public Property ColumnAutoWidth As Boolean = True

            ''' <summary>
            ''' Textstil in der Zelle. Bsp.: ultraFlat
            ''' </summary>
            ''' <returns></returns>
            Public Property TextEditStyle() As TextEditStyles

            ''' <summary>
            ''' Column definitions for the popup grid, created empty with each info object so
            ''' callers can add to it directly.
            ''' </summary>
            Public Property LookUpFelder As New GridLookUpFeldLst

            ''' <summary>
            ''' Breite der Popup Liste oder DropDown Feld
            ''' </summary>
            ''' <returns></returns>
            Public Property PopupWidth() As Integer = -1

            ''' <summary>
            ''' Höhe des Popup's oder Dropdown Feldes
            ''' </summary>
            ''' <returns></returns>
            Public Property PopupHeight() As Integer = 300

        End Class

        <Serializable>
        Public Class GridLookUpFeldLst
            Inherits List(Of GridLookUpFeld)

            Sub New()
                MyBase.New()

            End Sub

            ''' <summary>
            ''' Fügt einen Typ aus der Collection TypeColumnInfos hinzu.
            ''' </summary>
            ''' <typeparam name="tRow">Dieser Klassentyp muss durch Collection TypeColumnInfos registriert sein!</typeparam>
            ''' <param name="PropertyName">Feldname des Typen.</param>
            ''' <returns></returns>
            Public Function AddColumnInfo(Of tRow)(PropertyName As String) As RepositoryItemGridLookUpAttribute.GridLookUpFeld

                ' tRow must be registered in GlobalInfos.TypeColumnInfos, and PropertyName must be
                ' a key of its ColumnInfoDic. The new field copies name, caption, width, tooltip,
                ' format, filter and sort from that column info.
                Dim typeInf = GlobalInfos.TypeColumnInfos.GetItemForType(Of tRow)()
                Dim columnInfo = typeInf.ColumnInfoDic(PropertyName)

                Dim rueckgabe = New RepositoryItemGridLookUpAttribute.GridLookUpFeld(columnInfo)
                Me.Add(rueckgabe)

                Return rueckgabe

            End Function

            Public Overloads Sub AddItemsFromType(TypeOfRow As Type)

                ' Adds one field per registered column of the type, in ColumnInfoLst order; the
                ' list does not check for duplicates, so a second call appends every column again.
                Dim typeInf = GlobalInfos.TypeColumnInfos.GetItemForType(TypeOfRow)


                For Each columnInfo As ColumnInfo In typeInf.ColumnInfoLst

                    Dim newAufl As New GridLookUpFeld(columnInfo)
                    Me.Add(newAufl)

                Next
            End Sub

            ''' <summary>
            ''' Fügt einen Eintrag hinzu.
            ''' </summary>
            ''' <param name="Name"></param>
            ''' <param name="Caption"></param>
            ''' <param name="FixedWidth"></param>
            ''' <param name="Width"></param>
            ''' <param name="ToolTip"></param>
            ''' <param name="FormatString">Formatstring - bsp.: "N2"</param>
            ''' <param name="FormatType"></param>
            ''' <param name="SortOrder"></param>
            ''' <returns></returns>
            Overloads Function Add(Name As String, Caption As String,
                                    Optional FixedWidth As Boolean = True,
                                    Optional Width As Integer = 50,
                                    Optional ToolTip As String = "",
                                    Optional FormatString As String = "",
                                    Optional FormatType As FormatType = FormatType.None,
                                    Optional SortOrder As ColumnSortOrder = ColumnSortOrder.None,
                                    Optional ColumnFilterInfoString As String = ""
                                   ) As GridLookUpFeld

                ' Arguments are passed in the constructor's order, where SortOrder comes before
                ' FormatType, not in this method's parameter order.
                Dim neueLkupAufl = New GridLookUpFeld(Name, Caption, FixedWidth, Width, ToolTip, FormatString, SortOrder, FormatType, ColumnFilterInfoString)

                Me.Add(neueLkupAufl)

                ' Assigning to the function name sets its return value in VB, so the new field is
                ' returned.
                Add = neueLkupAufl

            End Function

            Overloads Function Add(PropInfoMitAttributes As PropertyInfo, Width As Integer) As GridLookUpFeld

                ' A negative width means the width is taken from the property: its
                ' GridColumnInfoAttribute's Width if it has one, otherwise 100. For example, Width
                ' -1 on a property without that attribute gives 100.
                If Width < 0 Then

                    Dim attGr = PropInfoMitAttributes.GetFirstCustomAttribute(Of GridColumnInfoAttribute)(True)
                    Width = If(attGr Is Nothing, 100, attGr.Width)

                End If

                ' Starts from the name and the width resolved above; caption, tooltip and sort
                ' order are filled in only when the matching attributes exist.
                Dim neueLkupAufl = New GridLookUpFeld With {.Name = PropInfoMitAttributes.Name, .Width = Width}

                Dim attDisplay = PropInfoMitAttributes.GetFirstCustomAttribute(Of DisplayAttribute)(True)

                If attDisplay IsNot Nothing Then

                    ' ShortName is preferred for the narrow column header; when it is empty the
                    ' full Name is used instead. Description becomes the tooltip.
                    neueLkupAufl.Caption = attDisplay.ShortName

                    If attDisplay.ShortName = "" Then
                        neueLkupAufl.Caption = attDisplay.Name
                    End If

                    neueLkupAufl.ToolTip = attDisplay.Description

                End If

                'Caption
                If neueLkupAufl.Caption = "" Then
                    neueLkupAufl.Caption = neueLkupAufl.Name
                End If

                Dim sortAttr = PropInfoMitAttributes.GetFirstCustomAttribute(Of SortOrderAttribute)(True)

                If sortAttr IsNot Nothing Then
                    neueLkupAufl.SortOrder = sortAttr.SortOrder
                End If

                ' When present, the GridColumnInfoAttribute's Width and FixedWidth replace the
                ' width chosen above, including a non-negative Width passed in by the caller.
                Dim gridCA = PropInfoMitAttributes.GetFirstCustomAttribute(Of GridColumnInfoAttribute)(True)

                If gridCA IsNot Nothing Then
                    neueLkupAufl.Width = gridCA.Width
                    neueLkupAufl.FixedWidth = gridCA.FixedWidth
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
        Public Class GridLookUpFeld

            Public Property Name As String
            Private _Caption As String

            ''' <summary>
            ''' The getter returns Name while _Caption is Nothing or empty, because VB compares
            ''' Nothing as equal to "". So a field with only a Name reports that Name as its
            ''' caption. Assigning to Caption inside the getter sets the return value; it does not
            ''' write _Caption.
            ''' </summary>
            Public Property Caption() As String
                Get
                    If _Caption = "" Then
                        Caption = Name

                    Else
                        Caption = _Caption
                    End If
                End Get

                Set(value As String)
                    _Caption = value
                End Set

            End Property

            Public Property Width As Integer

            Public Property FixedWidth() As Boolean = True

            ''' <summary>
            ''' ToolTip für den grafischen Header
            ''' </summary>
            ''' <returns></returns>
            Public Property ToolTip As String

            Public Property SortOrder As ColumnSortOrder = ColumnSortOrder.None

            ''' <summary>
            ''' In diesem Formatstring kann eine Pysische Formatierung der Werte erfolgen.
            ''' Ein möglicher Formatstring wäre für ein EURO: "N2". Der Formatstring soll keine Platzhalter
            ''' für einen Wert enthalten und nur die Funktion("Format(Wert,String)") darstellen. 
            ''' </summary>
            ''' <returns></returns>
            Public Property FormatString() As String

            ''' <summary>
            ''' Diese Eigenschaft speichert Text's die eine Spaltenfilterung festlegen können. Wie bsp.:
            ''' * Darstellung von bestimmten Zahlenformaten in der Spalte "[spalte]='[2 oder 4]'"
            ''' Wenn mehrere Filterbefehle genutzt werden sollen so muss man die Trenner "$" benutzen.
            ''' [filter1]$[filter2]$...
            ''' </summary>
            ''' <returns></returns>
            Public Property ColumnFilterInfoString() As String

            Public Property FormatType() As FormatType = FormatType.None

            Public Sub New()

            End Sub

            ''' <summary>
            ''' Used by AddColumnInfo and AddItemsFromType to build a field from registered column
            ''' metadata.
            ''' </summary>
            Sub New(ColumnInfo As ColumnInfo)

                AssignFromColumnInfo(ColumnInfo)

            End Sub

            Sub AssignFromColumnInfo(ColumnInfo As ColumnInfo)

                ' GridColumnInfo may be Nothing. In that case Width keeps its current value (0 for
                ' a field made by this constructor), ColumnFilterInfoString becomes Nothing, and
                ' FixedWidth and SortOrder keep their defaults True and None.
                Dim giInfo = ColumnInfo.GridColumnInfo

                Me.Name = ColumnInfo.FieldName
                Me.Caption = ColumnInfo.CaptionHeader
                Me.Width = If(giInfo Is Nothing, Me.Width, giInfo.Width)
                Me.ToolTip = ColumnInfo.ToolTip

                'FormatString+FormatType
                If ColumnInfo.Format IsNot Nothing Then
                    ' Format and format type are copied together, and only when the column has a
                    ' Format; otherwise both keep their current values.
                    Me.FormatString = ColumnInfo.Format.DisplayFormat
                    Me.FormatType = ColumnInfo.Format.FormatType
                End If

                'Filterstring
                Me.ColumnFilterInfoString = giInfo?.FilterString

                If giInfo IsNot Nothing Then
                    'wird nur aus den jeweiligen Spalteninfos gezogen, weil nur dann gab es was
                    Me.FixedWidth = ColumnInfo.GridColumnInfo.FixedWidth
                    ' SortOrder is read through GridColumnSortInfo, so whenever GridColumnInfo is
                    ' set, its GridColumnSortInfo must be set too.
                    Me.SortOrder = ColumnInfo.GridColumnInfo.GridColumnSortInfo.SortOrder
                End If

            End Sub

            ''' <summary>
            ''' Sets every column property from explicit values; this is the constructor the list's
            ''' long Add overload uses.
            ''' </summary>
            Sub New(Name As String, Caption As String, FixedWidth As Boolean,
                    Width As Integer, ToolTip As String,
                    FormatString As String,
                    SortOrder As ColumnSortOrder,
                    FormatType As FormatType,
                    ColumnFilterInfoString As String
                   )

                Me.Name = Name
                Me.Caption = Caption

                Me.FixedWidth = FixedWidth

                Me.Width = Width
                Me.ToolTip = ToolTip

                Me.FormatString = FormatString

                Me.SortOrder = SortOrder
                Me.FormatType = FormatType

                Me.ColumnFilterInfoString = ColumnFilterInfoString

            End Sub

            ''' <summary>
            ''' Joins tagged parts with "#". N: holds the name and is always present. C: holds the
            ''' caption, only when it differs from Name. W: holds the width, only when it is
            ''' positive. F: holds the format, only when it is not empty. S: holds the first letter
            ''' of the sort order's enum name. Example: Name "Preis", no caption, Width 80,
            ''' FormatString "N2" and SortOrder Ascending give "N:Preis#W:80#F:N2#S:A".
            ''' </summary>
            Public Function To_Text_Feldnamen() As String

                'erzeugt eine Textdarstellung vom LookUp Feld
                Dim result = ""

                result += "N:" & Name

                If Name <> Caption Then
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
            ''' Returns the same tagged text, so the field shows as that text wherever it is
            ''' converted to a string.
            ''' </summary>
            Public Overrides Function ToString() As String

                Return To_Text_Feldnamen()

            End Function


        End Class


    End Class


End Namespace
#Enable Warning CA1063 ' Implement IDisposable Correctly
