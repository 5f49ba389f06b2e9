Imports System.ComponentModel
Imports DevExpress.Xpo
Imports DorraLor.Xpo
Imports DorraLor.Attr
Imports DorraLor.Attr.Daten
Imports DorraLor.Ex
Imports DorviNix.En
Imports Display = System.ComponentModel.DataAnnotations.DisplayAttribute

Namespace DatenXpo

    ''' <summary>
    ''' An import template: where the data comes from (text or database), what it becomes
    ''' (TypImportTarget) and, in Felder, which target field gets which source value.
    ''' </summary>
    <Description("Importvorlagen")>
    <Persistent("tbImportVorlage")>
    Public Class ImportVorlage
        Inherits RsXPObjectStandardInfo

        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' XPO uses this constructor for objects of a session. AfterConstruction below runs only
        ''' for newly created objects, so loaded templates keep their stored values.
        ''' </summary>
        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' A new template reads a text file (asking for it only when the stored one is missing),
        ''' ";"-separated from line 1, skips lines starting with "#", and is shown in the import
        ''' form. (With an empty StartNotImport, ImportStep1 skips no line.)
        ''' </summary>
        Public Overrides Sub AfterConstruction()
            ' The base defaults are set first. The assignments below then go through the property
            ' setters and ValueSet, just like edits made by a user.
            MyBase.AfterConstruction()
            TypImportSource = TypImportSourceEnum.Text
            TypImportSourceText = TypImportSourceTextEnum.Datei
            TypImportTarget = TypImportTargetEnum.Zuschnitt
            TextImportFilePathInpuMode = ModeImportFileDialogEnum.Datei_nicht_vorhanden
            ColumnSeparator = ";"
            StartNotImport = "#"
            FirstRowNumber1Base = 1
            ShowInImportForm = True
        End Sub

#Region "Allgemein"

        ''' <summary>
        ''' Size(100) limits the stored column to 100 characters. Every setter in this class writes
        ''' its backing field through ValueSet.
        ''' </summary>
        <Size(100)>
        <Display(Name:="Name Vorlage", ShortName:="Name", Description:="der Name der Importvorlage", Order:=1)>
        Public Property NameVorlage As String
            Get
                Return _NameVorlage
            End Get
            Set(value As String)
                ValueSet(value, _NameVorlage)
            End Set
        End Property
        Private _NameVorlage As String

        ''' <summary>
        ''' The Order values 1 to 5 fix the order of the general fields. Members marked
        ''' AutoGenerateField:=False are left out of automatic field generation.
        ''' </summary>
        <Display(Name:="Quelle", ShortName:="Quelle", Description:="woher die Daten kommen (Text oder Datenbank)", Order:=2)>
        Public Property TypImportSource As TypImportSourceEnum
            Get
                Return _TypImportSource
            End Get
            Set(value As TypImportSourceEnum)
                ValueSet(value, _TypImportSource)
            End Set
        End Property
        Private _TypImportSource As TypImportSourceEnum

        ''' <summary>
        ''' TypImportTarget drives TypImportTargetHolder and GetTypeForTypImportTarget. Through them
        ''' it also decides which column infos are used to sort the Felder and to describe them, so
        ''' changing it changes which target field names are known.
        ''' </summary>
        <Display(Name:="Import-Typ", ShortName:="Typ", Description:="was importiert wird (Rohlinge, Zuschnitte, Materialien ...)", Order:=3)>
        Public Property TypImportTarget As TypImportTargetEnum
            Get
                Return _TypImportTarget
            End Get
            Set(value As TypImportTargetEnum)
                ValueSet(value, _TypImportTarget)
            End Set
        End Property
        Private _TypImportTarget As TypImportTargetEnum

        ''' <summary>
        ''' Computed from TypImportTarget: the project or the database holds the imported items.
        ''' </summary>
        <NonPersistent>
        <GridColumnInfo(Create:=False)>
        <EditorInfo(Create:=False)>
        <Display(Name:="Ziel", AutoGenerateField:=False)>
        Public ReadOnly Property TypImportTargetHolder As TypImportTargetHolderEnum
            Get
                ' Nothing is stored for this property; it is recomputed on every read, so it
                ' always follows the current TypImportTarget.
                Return FktAllg.GetTypImportTargetHolder(TypImportTarget)
            End Get
        End Property

        <Display(Name:="im Importformular zeigen", ShortName:="zeigen", Description:="die Vorlage im Importformular anbieten", Order:=4)>
        Public Property ShowInImportForm As Boolean
            Get
                Return _ShowInImportForm
            End Get
            Set(value As Boolean)
                ValueSet(value, _ShowInImportForm)
            End Set
        End Property
        Private _ShowInImportForm As Boolean

        <Display(Name:="Standard für Typ", ShortName:="Std", Description:="die Vorlage ist im Importformular für ihren Import-Typ vorgewählt", Order:=5)>
        Public Property IsStandardForTyp As Boolean
            Get
                Return _IsStandardForTyp
            End Get
            Set(value As Boolean)
                ValueSet(value, _IsStandardForTyp)
            End Set
        End Property
        Private _IsStandardForTyp As Boolean

#End Region

#Region "Textquelle"

        ''' <summary>
        ''' TextImportOnly marks the members used only by a text source. Together with
        ''' AutoGenerateField:=False, it keeps them out of the general editors; they are shown on
        ''' the text page instead.
        ''' </summary>
        <Attributes.TextImportOnly>
        <Display(Name:="Textquelle", Description:="Text aus der Zwischenablage oder aus Datei(en)", AutoGenerateField:=False)>
        Public Property TypImportSourceText As TypImportSourceTextEnum
            Get
                Return _TypImportSourceText
            End Get
            Set(value As TypImportSourceTextEnum)
                ValueSet(value, _TypImportSourceText)
            End Set
        End Property
        Private _TypImportSourceText As TypImportSourceTextEnum

        ''' <summary>
        ''' SizeAttribute.Unlimited maps to a column of unlimited length, so long paths are stored
        ''' without being cut.
        ''' </summary>
        <Attributes.TextImportOnly>
        <Size(SizeAttribute.Unlimited)>
        <Display(Name:="Datei", Description:="der Pfad der zu importierenden Datei", AutoGenerateField:=False)>
        Public Property TextImportFilePath As String
            Get
                Return _TextImportFilePath
            End Get
            Set(value As String)
                ValueSet(value, _TextImportFilePath)
            End Set
        End Property
        Private _TextImportFilePath As String

        <Attributes.TextImportOnly>
        <Display(Name:="Datei-Dialog", Description:="wann beim Import nach der Datei gefragt wird", AutoGenerateField:=False)>
        Public Property TextImportFilePathInpuMode As ModeImportFileDialogEnum
            Get
                Return _TextImportFilePathInpuMode
            End Get
            Set(value As ModeImportFileDialogEnum)
                ValueSet(value, _TextImportFilePathInpuMode)
            End Set
        End Property
        Private _TextImportFilePathInpuMode As ModeImportFileDialogEnum

        ''' <summary>
        ''' Edited through a grid lookup of encodings. The stored text is whatever that editor
        ''' writes; this class does not check it.
        ''' </summary>
        <Attributes.TextImportOnly>
        <Size(100)>
        <Display(Name:="Encoding", Description:="die Zeichenkodierung der Datei", AutoGenerateField:=False)>
        <RepositoryInfo(RepositoryItemType:=GetType(DorraLor.Controls.RepositoryItemGridLookUpEditEncodings))>
        Public Property EncodingInfo As String
            Get
                Return _EncodingInfo
            End Get
            Set(value As String)
                ValueSet(value, _EncodingInfo)
            End Set
        End Property
        Private _EncodingInfo As String

        <Attributes.TextImportOnly>
        <Size(100)>
        <Display(Name:="nicht importieren, wenn Zeile beginnt mit", Description:="Zeilen, die mit diesem Text beginnen, werden nicht importiert", AutoGenerateField:=False)>
        Public Property StartNotImport As String
            Get
                Return _StartNotImport
            End Get
            Set(value As String)
                ValueSet(value, _StartNotImport)
            End Set
        End Property
        Private _StartNotImport As String

        <Attributes.TextImportOnly>
        <Display(Name:="erste Zeile", Description:="die Nummer der ersten zu importierenden Zeile (1 = erste Zeile)", AutoGenerateField:=False)>
        Public Property FirstRowNumber1Base As Integer
            Get
                Return _FirstRowNumber1Base
            End Get
            Set(value As Integer)
                ValueSet(value, _FirstRowNumber1Base)
            End Set
        End Property
        Private _FirstRowNumber1Base As Integer

        ''' <summary>
        ''' Size(20) allows separators of several characters, such as the "{TAB}" token named in the
        ''' description. New templates start with ";".
        ''' </summary>
        <Attributes.TextImportOnly>
        <Size(20)>
        <Display(Name:="Spaltentrenner", Description:="das Trennzeichen der Spalten ({TAB} für Tabulator)", AutoGenerateField:=False)>
        Public Property ColumnSeparator As String
            Get
                Return _ColumnSeparator
            End Get
            Set(value As String)
                ValueSet(value, _ColumnSeparator)
            End Set
        End Property
        Private _ColumnSeparator As String

#End Region

#Region "Datenbankquelle"

        ''' <summary>
        ''' DatabaseImportOnly is the database counterpart of TextImportOnly. The connection string
        ''' is stored as plain text of unlimited length.
        ''' </summary>
        <Attributes.DatabaseImportOnly>
        <Size(SizeAttribute.Unlimited)>
        <Display(Name:="Verbindung", Description:="die Verbindungszeichenfolge der Quelldatenbank", AutoGenerateField:=False)>
        Public Property DbConnectionString As String
            Get
                Return _DbConnectionString
            End Get
            Set(value As String)
                ValueSet(value, _DbConnectionString)
            End Set
        End Property
        Private _DbConnectionString As String

        ''' <summary>
        ''' GetDatabaseQuery wraps this XML. ImportVorlageField passes it, together with
        ''' DbConnectionString, to QueryExecuteHelper to learn the columns of the query.
        ''' </summary>
        <Attributes.DatabaseImportOnly>
        <Size(SizeAttribute.Unlimited)>
        <Display(Name:="Abfrage", Description:="die Datenbank-Abfrage (als xml-Text)", AutoGenerateField:=False)>
        Public Property DbQueryXml As String
            Get
                Return _DbQueryXml
            End Get
            Set(value As String)
                ValueSet(value, _DbQueryXml)
            End Set
        End Property
        Private _DbQueryXml As String

#End Region

#Region "Detaildaten"

        ''' <summary>
        ''' The association name must match the one on ImportVorlageField.ImportVorlageId, which
        ''' links both ends. Aggregated makes XPO delete the fields together with their template.
        ''' </summary>
        <Association("ImportVorlage-ImportVorlageField")>
        <Aggregated>
        <GridColumnInfo(Create:=False)>
        <EditorInfo(Create:=False)>
        <Display(Name:="Felder", AutoGenerateField:=False)>
        Public ReadOnly Property Felder As XPCollection(Of ImportVorlageField)
            Get
                ' GetCollection, called with the property name, returns the association collection
                ' XPO keeps for this object. Adding a field to it sets that field's
                ' ImportVorlageId.
                Return GetCollection(Of ImportVorlageField)(NameOf(Felder))
            End Get
        End Property

        ''' <summary>
        ''' Built the same way as Felder, over the association with ImportVorlageScript; the scripts
        ''' are deleted with the template too.
        ''' </summary>
        <Association("ImportVorlage-ImportVorlageScript")>
        <Aggregated>
        <GridColumnInfo(Create:=False)>
        <EditorInfo(Create:=False)>
        <Display(Name:="Scripte", AutoGenerateField:=False)>
        Public ReadOnly Property Scripts As XPCollection(Of ImportVorlageScript)
            Get
                Return GetCollection(Of ImportVorlageScript)(NameOf(Scripts))
            End Get
        End Property

#End Region

        Public Overrides ReadOnly Property Caption As String
            Get
                ' The template name is the caption; it is Nothing while no name is set.
                Return NameVorlage
            End Get
        End Property

        Public Function GetTypeForTypImportTarget() As Type
            ' Returns whatever FktAllg maps the target to, which may be Nothing.
            ' GetColumnInfoForTypImportTarget checks for that case.
            Return FktAllg.GetTypeForTypImportTarget(TypImportTarget)
        End Function

        ''' <summary>
        ''' The column infos of the target type. Throws for a target without a type.
        ''' </summary>
        Public Function GetColumnInfoForTypImportTarget() As DorraLor.Helpers.TypeColumnInfos
            Dim TypTarget As Type = GetTypeForTypImportTarget()
            ' Turning a missing type into an ExceptionInfo means every caller of the sort and text
            ' methods below stops here when the target has no type.
            If TypTarget Is Nothing Then
                Throw New ExceptionInfo($"Für den Import-Typ '{TypImportTarget}' ist kein Zieltyp festgelegt.")
            End If
            Return DorraLor.GlobalInfos.TypeColumnInfos.GetItemForType(TypTarget)
        End Function

        ''' <summary>
        ''' The used fields in the order of the target type's columns; target names the type does
        ''' not know come last, by Id.
        ''' </summary>
        Public Function GetUsedFelderSortedForTyp() As List(Of ImportVorlageField)
            ' Throws when the target has no type, so GetTextAllColumnsToImport throws in that case
            ' as well.
            Dim ColumnInfos = GetColumnInfoForTypImportTarget().ColumnInfoLst
            ' The sort key is the index of the target column in ColumnInfoLst; an unknown name
            ' gets Integer.MaxValue. Example: columns [MaterialKey, Length, Width] and used fields
            ' Width (Id 5), Foo (Id 2), MaterialKey (Id 7) and Bar (Id 1) give the keys 2, Max, 0
            ' and Max. The order is MaterialKey, Width, Bar, Foo, because the ThenBy on Id puts
            ' Bar before Foo.
            Dim Order As Func(Of ImportVorlageField, Integer) =
                Function(x)
                    Dim Ci = ColumnInfos.GetItemByFieldName(x.TargetFieldName)
                    Return If(Ci Is Nothing, Integer.MaxValue, ColumnInfos.IndexOf(Ci))
                End Function
            ' Unused fields are dropped before sorting. ThenBy on Id also orders two used fields
            ' with the same target name. ToList returns a new list, so changing it leaves Felder
            ' untouched.
            Return Felder.Where(Function(x) x.Use).OrderBy(Order).ThenBy(Function(x) x.Id).ToList()
        End Function

        ''' <summary>
        ''' Each target field may be filled by one used field only: the target name is the column
        ''' name of the import table.
        ''' </summary>
        Public Sub CheckDuplicateTargetFields()
            ' Names are compared with OrdinalIgnoreCase, and a missing name counts as "". Example:
            ' used fields "Length", "LENGTH" and one without a name form the group "Length" with 2
            ' members, which is reported under the first field's spelling, and the group "" with 1
            ' member, which is not reported. Two fields without a name would report "".
            Dim Doppelt = Felder.Where(Function(x) x.Use).
                GroupBy(Function(x) If(x.TargetFieldName, ""), StringComparer.OrdinalIgnoreCase).
                Where(Function(g) g.Count > 1).Select(Function(g) g.Key).ToList()
            If Doppelt.Count > 0 Then
                ' All duplicate names are listed, joined by ", ", in one exception, so one check
                ' shows every conflict.
                Throw New ExceptionInfo($"Die Vorlage '{NameVorlage}' hat Zielfelder mehrfach: {String.Join(", ", Doppelt)}")
            End If
        End Sub

        Public Function GetDatabaseQuery() As DorraLor.Daten.DatabaseQuery
            ' Only the query XML goes into the DatabaseQuery; the connection string is not part of
            ' it.
            Return New DorraLor.Daten.DatabaseQuery With {.DxQueryXml = DbQueryXml}
        End Function

        ''' <summary>
        ''' Example: "MaterialKey; Length; Width".
        ''' </summary>
        Public Function GetTextAllColumnsToImport() As String
            ' The names follow GetUsedFelderSortedForTyp, so unused fields are left out and a
            ' target without a type throws. A field without a target name adds an empty entry.
            Return String.Join("; ", GetUsedFelderSortedForTyp().Select(Function(x) x.TargetFieldName))
        End Function

    End Class

End Namespace
