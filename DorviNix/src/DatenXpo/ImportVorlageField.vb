Imports System.ComponentModel
Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering.Helpers
Imports DorraLor.Xpo
Imports DorraLor.Attr
Imports DorraLor.Attr.Daten
Imports DorraLor.Extensions
Imports DorviNix.En
Imports Display = System.ComponentModel.DataAnnotations.DisplayAttribute

Namespace DatenXpo

    ''' <summary>
    ''' One field mapping of an import template: the target field and where its value comes from
    ''' (a text column, a query column, a fixed value or a formula).
    ''' </summary>
    <Description("Importfelder")>
    <Persistent("tbImportVorlageField")>
    Public Class ImportVorlageField
        Inherits RsXPObjectId

        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' The session constructor XPO uses. AfterConstruction below runs only for newly created
        ''' fields.
        ''' </summary>
        Public Sub New(ByVal session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' A new field is used and reads text column 1.
        ''' </summary>
        Public Overrides Sub AfterConstruction()
            MyBase.AfterConstruction()
            Use = True
            ' Datenquelle is the choice that reads the source, that is, a text column or a query
            ' column, rather than FixValueText or ExpressionString.
            TypFieldValue = TypFieldValueEnum.Datenquelle
            TextPositionInSource1Base = 1
        End Sub

        ''' <summary>
        ''' The owning template. The index is not unique because one template has many fields. The
        ''' association name pairs this property with ImportVorlage.Felder, so setting it puts the
        ''' field into that collection.
        ''' </summary>
        <Indexed(Unique:=False)>
        <Display(Name:="Vorlage", AutoGenerateField:=False)>
        <GridColumnInfo(Create:=False)>
        <EditorInfo(Create:=False)>
        <Daten.BindingFieldName("ImportVorlageId!")>
        <Association("ImportVorlage-ImportVorlageField")>
        Public Property ImportVorlageId As ImportVorlage
            Get
                Return _ImportVorlageId
            End Get
            Set(value As ImportVorlage)
                ValueSet(value, _ImportVorlageId)
            End Set
        End Property
        Private _ImportVorlageId As ImportVorlage

        <Display(Name:="nutzen", ShortName:="nu", Description:="dieses Feld importieren", Order:=1)>
        Public Property Use As Boolean
            Get
                Return _Use
            End Get
            Set(value As Boolean)
                ValueSet(value, _Use)
            End Set
        End Property
        Private _Use As Boolean

        <Size(100)>
        <Display(Name:="Zielfeld", ShortName:="Zielfeld", Description:="der Feldname im Zieltyp, der den Wert bekommt", Order:=2)>
        <RepositoryInfo(RepositoryItemType:=GetType(RepositoryItems.RpiTargetFieldName))>
        Public Property TargetFieldName As String
            Get
                Return _TargetFieldName
            End Get
            Set(value As String)
                ' ValueSet's result gates the notices, so the caption and the type name are
                ' reported as changed only when the target name was actually set, and grids
                ' showing them refresh.
                If ValueSet(value, _TargetFieldName) Then
                    OnChanged(NameOf(TargetFieldNameCaption))
                    OnChanged(NameOf(TargetFieldNameTypName))
                End If
            End Set
        End Property
        Private _TargetFieldName As String

        <NonPersistent>
        <GridColumnInfo(Create:=False)>
        <Display(Name:="Zielfeld Titel", Description:="der Titel des Zielfeldes")>
        Public ReadOnly Property TargetFieldNameCaption As String
            Get
                ' Nothing when the field has no template or no column info matches the target
                ' name.
                Return GetTargetColumnInfo()?.CaptionHeader
            End Get
        End Property

        <NonPersistent>
        <GridColumnInfo(Create:=False)>
        <Display(Name:="Zielfeld Datentyp", Description:="der Datentyp des Zielfeldes")>
        Public ReadOnly Property TargetFieldNameTypName As String
            Get
                ' The null-conditional chain gives Nothing when the column info or its DataType is
                ' missing, instead of throwing.
                Return GetTargetColumnInfo()?.DataType?.GetTypeCaption
            End Get
        End Property

        <Display(Name:="Wert aus", ShortName:="Wert aus", Description:="woher der Wert kommt: Datenquelle, fester Wert oder Formel", Order:=3)>
        Public Property TypFieldValue As TypFieldValueEnum
            Get
                Return _TypFieldValue
            End Get
            Set(value As TypFieldValueEnum)
                ValueSet(value, _TypFieldValue)
            End Set
        End Property
        Private _TypFieldValue As TypFieldValueEnum

        ''' <summary>
        ''' 1-based: 1 is the first column of a text line.
        ''' </summary>
        <Attributes.TextImportOnly>
        <Display(Name:="Spalte in Text", ShortName:="Spalte", Description:="die Spaltennummer im Text (1 = erste Spalte)", Order:=4)>
        Public Property TextPositionInSource1Base As Integer
            Get
                Return _TextPositionInSource1Base
            End Get
            Set(value As Integer)
                ValueSet(value, _TextPositionInSource1Base)
            End Set
        End Property
        Private _TextPositionInSource1Base As Integer

        ''' <summary>
        ''' Edited with a combo box; this class does not fill its items.
        ''' </summary>
        <Attributes.DatabaseImportOnly>
        <Size(100)>
        <Display(Name:="Feld in Abfrage", ShortName:="Abfrage-Feld", Description:="der Feldname in der Datenbank-Abfrage", Order:=5)>
        <RepositoryInfo(RepositoryItemType:=GetType(DevExpress.XtraEditors.Repository.RepositoryItemComboBox))>
        Public Property DbSourceFieldName As String
            Get
                Return _DbSourceFieldName
            End Get
            Set(value As String)
                ValueSet(value, _DbSourceFieldName)
            End Set
        End Property
        Private _DbSourceFieldName As String

        <Size(SizeAttribute.Unlimited)>
        <Display(Name:="fester Wert", ShortName:="fester Wert", Description:="der feste Wert (als Text) für alle Zeilen", Order:=6)>
        Public Property FixValueText As String
            Get
                Return _FixValueText
            End Get
            Set(value As String)
                ValueSet(value, _FixValueText)
            End Set
        End Property
        Private _FixValueText As String

        <Size(SizeAttribute.Unlimited)>
        <Display(Name:="Formel", ShortName:="Formel", Description:="die Formel, z.B. [Field1] + [Field2] bei Textquelle", Order:=7)>
        Public Property ExpressionString As String
            Get
                Return _ExpressionString
            End Get
            Set(value As String)
                ValueSet(value, _ExpressionString)
            End Set
        End Property
        Private _ExpressionString As String

        Private Function GetTargetColumnInfo() As DorraLor.Helpers.ColumnInfo
            ' Without an owning template there is no target type to look up.
            If ImportVorlageId Is Nothing Then Return Nothing
            ' Looked up by the owner's current TypImportTarget, so changing the owner's target
            ' changes what the caption and type name return.
            Return FktAllg.GetColumnInfoForTypImportTarget(ImportVorlageId.TypImportTarget, TargetFieldName)
        End Function

        ''' <summary>
        ''' An evaluator for ExpressionString over one empty row: a text template gives the columns
        ''' Field1 … Field100 (text), a database template the columns of its query.
        ''' </summary>
        Public Function GetEvaluatorMitEmptyDatakRowView() As Formeln.EvaluatorAndDrv
            Dim Tb As DataTable
            ' Only a database template runs its query. A field without a template, or one
            ' belonging to a text template, gets the text columns.
            If ImportVorlageId IsNot Nothing AndAlso ImportVorlageId.TypImportSource = TypImportSourceEnum.Datenbank Then
                Dim Sqx As New DorraLor.Xpo.WinForms.Helpers.QueryExecuteHelper() With {
                    .ConnectionString = ImportVorlageId.DbConnectionString,
                    .SqlQueryXml = ImportVorlageId.DbQueryXml}
                ' Runs the owner's query with its connection string. Clone copies only the schema,
                ' so the table has the query's columns but no data.
                Tb = Sqx.DoExecute(Of DataTable)().Clone()
            Else
                Tb = New DataTable("Fields")
                ' The names come from GetExpressionFieldname. Every column is typed String, so a
                ' formula sees text values for a text source.
                For i = 1 To Co.FieldMaxTextColumnsCountExpression
                    Tb.Columns.Add(FktAllg.GetExpressionFieldname(i), GetType(String))
                Next
            End If
            ' One new row, whose values are DBNull, gives the evaluator something to bind to.
            ' DefaultView(0) is the view of that single row.
            Tb.Rows.Add(Tb.NewRow())
            Return New Formeln.EvaluatorAndDrv(ExpressionString, Tb.DefaultView(0))
        End Function

    End Class

End Namespace
