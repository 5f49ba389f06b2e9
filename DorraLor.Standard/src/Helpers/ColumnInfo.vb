' Reads the attributes of one reflected property and folds them into display, format, grid, editor
' and repository settings that describe how that property appears as a column or editor; TableInfo
' does the same for a type's table name and caption. The constructor runs AssignFromPropertyInfo,
' which applies data-type defaults and may switch to a property of another type named by
' ColumnInfoFromReferenceAttribute. It then lets the five settings attributes replace their
' default objects and sends every other attribute through the overridable CheckAttribute.
' Anpassen_Display fills empty texts from the field name and reconciles order with visibility, and
' CheckBindingFieldName runs last. Validation attributes are gathered lazily from AllAttributes on
' first access.
Imports System
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.Reflection

Imports DorraLor.Attr.Daten
Imports DorraLor.Extensions

Namespace Helpers
    Public Class ColumnInfo

        'Eigener Liste, um festzulegen, welche Attribute in ColumnInfo landen sollen. Davon lesen sich direkt Eigenschaften zurück

        Public Shared Property AttributTypesToUseProperty As List(Of Type)

        ''' <summary>
        ''' Runs once before the class is first used; the list is shared by all instances, so
        ''' anything added to it applies to every ColumnInfo.
        ''' </summary>
        Shared Sub New()
            AttributTypesToUseProperty = New List(Of Type)
            AttributTypesToUseProperty.Add(GetType(ColumnInfoAttribute))
            AttributTypesToUseProperty.Add(GetType(DisplayAttribute))
            AttributTypesToUseProperty.Add(GetType(ColumnInfoFromReferenceAttribute))
        End Sub

        ''' <summary>
        ''' PropertyInfo must be stored before AssignFromPropertyInfo runs, because every step of
        ''' that method reads it; a Nothing argument cannot complete, since Anpassen_IEnumerable
        ''' dereferences PropertyInfo.PropertyType.
        ''' </summary>
        Public Sub New(PropertyInfo As PropertyInfo)
            _PropertyInfo = PropertyInfo
            AssignFromPropertyInfo()
        End Sub

#Region "Eigenschaften, sonstige"

        ' Eigenschaften
        Public Property Key As String
        Public Property Tag As Object

        ''' <summary>
        ''' Speichert sämtliche Attribute. Dient zur Unterstützung von Unveränderlichkeit
        ''' </summary>
        ''' <returns></returns>
        Public ReadOnly Property AllAttributes() As List(Of Attribute) = New List(Of Attribute)

        Public ReadOnly Property PropertyInfo As PropertyInfo

        ''' <summary>
        ''' An empty string means no explicit binding name, so the getter falls back to FieldName.
        ''' </summary>
        Private _BindingFieldName As String = ""
        ''' <summary>
        ''' kann genutzt werden, um bei generischen Listen auf eine Eigenschaft der untergeordneten Liste in der generischen Liste zu binden
        ''' </summary>
        ''' <value>Wenn nichts angegeben, wird der Property übernommen (als OneToOne)</value>
        ''' <returns></returns>
        Public Property BindingFieldName() As String
            Get
                If _BindingFieldName = "" Then
                    Return FieldName
                Else
                    Return _BindingFieldName
                End If
            End Get
            Set(ByVal Value As String)
                If Not _BindingFieldName = Value Then
                    _BindingFieldName = Value
                End If
            End Set
        End Property

#End Region

#Region "für verschiedene Komponenten, EditorInfo, GridColumnInfo, Display"

        ''' <summary>
        ''' Each instance starts with its own default objects; AssignFromPropertyInfo may swap them
        ''' for the attribute instances found on the property, and later writes such as
        ''' Anpassen_Display then change those assigned objects.
        ''' </summary>
        Public Property Display As DisplayAttribute = New DisplayAttribute
        Public Property Format As FormatAttribute = New FormatAttribute
        Public Property GridColumnInfo() As GridColumnInfoAttribute = New GridColumnInfoAttribute
        Public Property EditorInfo() As EditorInfoAttribute = New EditorInfoAttribute
        Public Property RepositoryInfo() As RepositoryInfoAttribute = New RepositoryInfoAttribute

        ''' <summary>
        ''' Meaningful only after Anpassen_Display has filled Display.Name, which the constructor
        ''' guarantees.
        ''' </summary>
        Public ReadOnly Property Caption() As String
            Get
                Return Display.Name
            End Get
        End Property
        Public ReadOnly Property CaptionHeader() As String
            Get
                Return Display.ShortName
            End Get
        End Property

        Public ReadOnly Property ToolTip() As String
            Get
                Return Display.Description
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Both conditions must hold: a property without a setter reports False even when
        ''' RepositoryInfo.AllowEdit is True, while [ReadOnly] below then reports True.
        ''' </summary>
        Public ReadOnly Property AllowEdit() As Boolean 'Boolean
            Get
                Return RepositoryInfo.AllowEdit And PropertyInfo.CanWrite
            End Get
        End Property

        Public ReadOnly Property [ReadOnly]() As Boolean 'Boolean
            Get
                Return RepositoryInfo.ReadOnly Or Not PropertyInfo.CanWrite
            End Get
        End Property

        Public ReadOnly Property FieldName() As String
            Get
                Return PropertyInfo?.Name
            End Get
        End Property

        Public ReadOnly Property DataType() As Type
            Get
                Return PropertyInfo?.PropertyType
            End Get
        End Property

        ''' <summary>
        ''' Used only for the tooltip text; yields an empty string instead of failing when there is
        ''' no PropertyInfo.
        ''' </summary>
        Private Function GetDataTypeText() As String

            If DataType Is Nothing Then
                Return ""
            End If
            Return DataType.Name
        End Function

#Region "ValidierungsAttributes"

        Private _ValidationAttributeColl As List(Of ValidationAttribute) = Nothing

        ''' <summary>
        ''' Built once on first access and cached, so attributes added to AllAttributes afterwards
        ''' do not show up here.
        ''' </summary>
        Public ReadOnly Property ValidationAttributeColl() As List(Of ValidationAttribute)
            Get
                If _ValidationAttributeColl Is Nothing Then
                    _ValidationAttributeColl = New List(Of ValidationAttribute)
                    Dim att = ExtensionsIEnumerable.FindAllOfT(Of ValidationAttribute)(AllAttributes, False)
                    _ValidationAttributeColl.AddRange(att)
                End If
                Return _ValidationAttributeColl
            End Get
        End Property

#End Region

#Region "AssignFromPropertyInfo"


        ''' <summary>
        ''' Public, but a second call appends every attribute to AllAttributes again and reapplies
        ''' all steps on top of the current settings.
        ''' </summary>
        Public Sub AssignFromPropertyInfo()
            Dim Sonstige As New List(Of Attribute)

            Dim pi = PropertyInfo
            ' Runs before the attribute loop, so a GridColumnInfoAttribute on the property
            ' replaces the whole GridColumnInfo object and with it the DateTime alignment set
            ' here.
            SetStandardForDataType()
            Dim SearchReference = ExtensionsMemberInfos.GetFirstCustomAttribute(Of ColumnInfoFromReferenceAttribute)(PropertyInfo, True)
            If Not SearchReference Is Nothing Then
                Dim name As String
                'Beachten, dass über Vererbung die Eigenschaft nicht in der Basisklasse gefunden werden kann!
                If SearchReference.PropertyName = "" Then
                    name = PropertyInfo.Name
                Else
                    name = SearchReference.PropertyName
                End If
                ' Only the attributes come from the referenced property; FieldName, DataType,
                ' CanWrite and the collection check still use the own PropertyInfo.
                pi = SearchReference.Type.GetProperty(name)
            End If

            Dim globalGridColumnInfoUsed As Boolean = False

            ' Called again after each attribute because a GridColumnInfoAttribute or
            ' EditorInfoAttribute replaces the object and would otherwise bring back Visible for a
            ' collection property.
            Anpassen_IEnumerable()

            For Each att In pi.GetAllAttributes()
                AllAttributes.Add(att)

                Select Case True
                    ' Exact type comparison, so subclasses of these attributes are not caught here
                    ' and end up in Sonstige and CheckAttribute.
                    Case att.GetType() Is GetType(DisplayAttribute)
                        Display = DirectCast(att, DisplayAttribute)
                        ' A GridColumnInfoAttribute read later replaces the object and drops this
                        ' position, but Anpassen_Display applies the order once more at the end.
                        Dim ord = Display.GetOrder
                        If Not ord Is Nothing Then
                            GridColumnInfo.VisiblePosition = ord.Value
                        End If
                    Case att.GetType() Is GetType(FormatAttribute)
                        Format = DirectCast(att, FormatAttribute)
                    Case att.GetType() Is GetType(GridColumnInfoAttribute)
                        GridColumnInfo = DirectCast(att, GridColumnInfoAttribute)
                        globalGridColumnInfoUsed = True
                    Case att.GetType() Is GetType(EditorInfoAttribute)
                        EditorInfo = DirectCast(att, EditorInfoAttribute)
                    Case att.GetType() Is GetType(RepositoryInfoAttribute)
                        RepositoryInfo = DirectCast(att, RepositoryInfoAttribute)
                    Case Else
                        Sonstige.Add(att)
                End Select

                Anpassen_IEnumerable()

            Next att
            If Display.GetAutoGenerateField.HasValue AndAlso globalGridColumnInfoUsed = False Then
                GridColumnInfo.Visible = Display.AutoGenerateField 'es wird ein Visibility gesetzt, bei globalGridColumnInfoUsed ist das schon passiert
            End If

            ' Deferred until after the loop so CheckAttribute writes into the final Display,
            ' Format and RepositoryInfo objects rather than into defaults that a later attribute
            ' would replace.
            For Each Att In Sonstige
                CheckAttribute(Att)
            Next
            ' Runs after CheckAttribute so that DisplayNameAttribute and DescriptionAttribute
            ' values count as set and are not overwritten with fallbacks.
            Anpassen_Display()

            ' Last step, so a name from BindingFieldNameAttribute already set in CheckAttribute
            ' keeps the automatic name from being applied.
            CheckBindingFieldName()

        End Sub


        ''' <summary>
        ''' Strings are excluded even though String implements IEnumerable; every other collection
        ''' type is hidden in both grid and editor.
        ''' </summary>
        Private Sub Anpassen_IEnumerable()

            'strings können als IEnumerable interpretiert werden!

            If Not PropertyInfo.PropertyType.IsString AndAlso PropertyInfo.PropertyType.HasInterface(Of System.Collections.IEnumerable)() Then
                'IEnumerables bedeuten i.d.R Datenspeicherung. Diese Editoren dürfen nicht direkt anzeigbar sein
                GridColumnInfo.Visible = False
                EditorInfo.Visible = False
            End If
        End Sub

        Private Sub Anpassen_Display()

            Dim ss As String

            'Namen, wenn nicht gesetzt, aus Property übernehmen
            ss = Display.Name
            ' Each empty text falls back in a chain: Name to FieldName, ShortName to Caption then
            ' FieldName, Description to ShortName.
            If ss = "" Then
                ss = FieldName
            End If
            Display.Name = FktString.RplCaption(ss)

            ss = Display.ShortName
            If ss = "" Then
                ss = Caption
            End If
            If ss = "" Then
                ss = FieldName
            End If
            Display.ShortName = FktString.RplCaptionHeader(ss)


            'Beschreibung, wenn nicht gesetzt, aus ShortName übernehmen
            ss = Display.Description
            If ss = "" Then
                ss = Display.ShortName
            End If

            ' Example: a Decimal property Amount declared in Order gets a new line with
            ' ColumnName='Order.Amount' (Typ='Decimal') appended.
            If GlobalSettings.SettingsColumnInfos.ShowFieldnameInTooltip Then
                ss &= $"{vbCrLf}ColumnName='{ PropertyInfo.DeclaringType.Name }.{FieldName}' (Typ='{ GetDataTypeText() }')"
            End If
            ' Unescape turns escape sequences written in the attribute text, such as \n, into real
            ' characters.
            Display.Description = System.Text.RegularExpressions.Regex.Unescape(ss)

            'Order übernehmen, negative Werte blenden die Spalte aus
            Dim ord = Display.GetOrder()
            If Not ord Is Nothing Then
                ' Example: Order = -1 hides the column and the next step sets VisiblePosition to
                ' -1; Order = 3 sets position 3 unless the column was already hidden, in which
                ' case it becomes -1.
                If Display.Order < 0 Then
                    GridColumnInfo.Visible = False
                Else
                    GridColumnInfo.VisiblePosition = Display.Order
                End If
            End If
            If Not GridColumnInfo.Visible Then
                GridColumnInfo.VisiblePosition = -1
            End If
            ' Keeps both values consistent in the other direction: a negative position from an
            ' attribute also hides the column.
            If GridColumnInfo.VisiblePosition < 0 Then
                GridColumnInfo.Visible = False
            End If
        End Sub

        ''' <summary>
        ''' Handles the attributes that the settings switch did not take; unlike that switch it uses
        ''' TypeOf, so subclasses match as well, and unknown attributes are ignored.
        ''' </summary>
        Public Overridable Sub CheckAttribute(Att As Attribute)

            If Att Is Nothing Then
                Exit Sub
            End If

            Select Case True
                Case TypeOf Att Is System.ComponentModel.DescriptionAttribute

                    Dim Comment = DirectCast(Att, System.ComponentModel.DescriptionAttribute)
                    Display.Description = Comment.Description

                Case TypeOf Att Is DorraLor.Attr.Daten.SortOrderAttribute

                    Dim SortOrder = DirectCast(Att, DorraLor.Attr.Daten.SortOrderAttribute)
                    GridColumnInfo.GridColumnSortInfo = SortOrder

                Case TypeOf Att Is RequiredAttribute

                    Dim Required = DirectCast(Att, RequiredAttribute)
                    ' A Required attribute both forbids null and supplies the message shown when
                    ' null is entered.
                    Format.NotNullErrorText = Required.ErrorMessage
                    Format.AllowNull = False

                Case TypeOf Att Is System.ComponentModel.DataAnnotations.DisplayFormatAttribute

                    Dim DisplayFormat = DirectCast(Att, System.ComponentModel.DataAnnotations.DisplayFormatAttribute)
                    ' The same format string serves as edit mask and display format.
                    Format.EditMask = DisplayFormat.DataFormatString
                    Format.DisplayFormat = DisplayFormat.DataFormatString
                    Format.UseMaskAsDisplayFormat = True

                Case TypeOf Att Is System.ComponentModel.ReadOnlyAttribute

                    Dim ReadOnlyAttribute = DirectCast(Att, System.ComponentModel.ReadOnlyAttribute)
                    RepositoryInfo.ReadOnly = ReadOnlyAttribute.IsReadOnly

                Case TypeOf Att Is System.ComponentModel.DataAnnotations.MaxLengthAttribute

                    Dim MaxLength = DirectCast(Att, System.ComponentModel.DataAnnotations.MaxLengthAttribute)
                    RepositoryInfo.MaxLength = MaxLength.Length

                ' MaxLength and StringLength write the same field, so whichever of the two is
                ' processed later wins.
                Case TypeOf Att Is System.ComponentModel.DataAnnotations.StringLengthAttribute

                    Dim StringLength = DirectCast(Att, System.ComponentModel.DataAnnotations.StringLengthAttribute)
                    Dim MaxLength = StringLength.MaximumLength

                    RepositoryInfo.MaxLength = MaxLength
                Case TypeOf Att Is EditableAttribute

                    Dim Editable = DirectCast(Att, EditableAttribute)
                    RepositoryInfo.AllowEdit = Editable.AllowEdit

                Case TypeOf Att Is DorraLor.Attr.Daten.BindingFieldNameAttribute

                    Dim BindingFieldNameAttribute = DirectCast(Att, DorraLor.Attr.Daten.BindingFieldNameAttribute)
                    BindingFieldName = BindingFieldNameAttribute.BindingFieldName

                Case TypeOf Att Is DataTypeAttribute

                    Dim dt = DirectCast(Att, DataTypeAttribute)
                    RepositoryInfo.DataType = dt.DataType

                Case TypeOf Att Is System.ComponentModel.DisplayNameAttribute

                    Dim DisplayNameAtt = DirectCast(Att, System.ComponentModel.DisplayNameAttribute)
                    Display.Name = DisplayNameAtt.DisplayName
            End Select

        End Sub

        ''' <summary>
        ''' Gives class-typed properties whose type or base type name starts with XPBaseObject the
        ''' binding name FieldName followed by "!", e.g. Customer becomes Customer!; an explicit
        ''' name is never replaced.
        ''' </summary>
        Friend Sub CheckBindingFieldName()

            If _BindingFieldName <> "" Then
                Exit Sub
            End If


            Dim t As Type = PropertyInfo.PropertyType

            If Not t.IsClass Then
                Exit Sub
            End If

            ' Walks up the base type chain until it finds a match or reaches the end, where t
            ' becomes Nothing.
            While Not t Is Nothing
                If t.Name.StartsWith("XPBaseObject") Then
                    GoTo XPBaseObjFound
                End If
                t = t.BaseType
            End While
            Exit Sub

XPBaseObjFound:

            BindingFieldName = $"{FieldName}!"

        End Sub

#End Region

#Region "Andere Funktionsbereiche"
        ''' <summary>
        ''' Compares types exactly, so Nullable(Of DateTime) is not centered.
        ''' </summary>
        Private Sub SetStandardForDataType()

            Dim t = DataType

            If t = GetType(DateTime) Then
                GridColumnInfo.HorzAlignment = DorraLor.En.Dx.HorzAlignment.Center
            End If

        End Sub

        ''' <summary>
        ''' Produces order/position, field name, caption and RO for read-only columns; any exception
        ''' yields an empty string instead.
        ''' </summary>
        Public Overrides Function ToString() As String
            Try

                Dim OrderValue = Display.GetOrder.GetValue
                Dim s As String = $"{OrderValue}/{GridColumnInfo.VisiblePosition}, { FieldName} ({Caption})"
                If [ReadOnly] Then
                    s &= ", RO"
                End If
                Return s

            Catch ex As Exception
                Return ""
            End Try
        End Function


#End Region

    End Class
    ''' <summary>
    ''' Starts from the type's TableInfoAttribute, or a default one when none exists, and mutates
    ''' that object directly.
    ''' </summary>
    Public Class TableInfo

        Public Sub New(ByVal Type As Type)

            Dim ti = ExtensionsMemberInfos.GetFirstCustomAttribute(Of TableInfoAttribute)(Type, True)

            If Not ti Is Nothing Then
                TableInfo = ti
            End If

            Dim atts = Type.GetCustomAttributes(True)

            For Each Att As Attribute In atts

                Select Case True

                    ' Exact type match; a DescriptionAttribute overrides any ViewCaption set
                    ' through TableInfoAttribute.
                    Case Att.GetType() Is GetType(System.ComponentModel.DescriptionAttribute)

                        Dim Comment = DirectCast(Att, System.ComponentModel.DescriptionAttribute)
                        TableInfo.ViewCaption = Comment.Description
                End Select
            Next Att

            ' Without an explicit table name the type's short name is used.
            If TableInfo.TableName = "" Then
                TableInfo.TableName = Type.Name
            End If

        End Sub

        Public Property TableInfo As TableInfoAttribute = New TableInfoAttribute

    End Class


End Namespace
