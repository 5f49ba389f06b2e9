' Builds an in-memory table of rows to import, driven by a stored import template that is looked
' up by id in an XPO session. The table's columns come from the template's used fields: an integer
' Id first, then one column per target field, typed by reflection on the template's target type,
' then a string info column. Rows are filled either from text (clipboard or files, split into
' lines and then into values by a separator) or from a database query. Each column's value comes
' from a fixed text, a source position or column, or an expression evaluator. Evaluators are
' cached per field in the instance and reused across calls. When file paths must be asked for, the
' NeedInfos event lets the caller replace or cancel them.
Imports System.ComponentModel.DataAnnotations
Imports CutOptiOnlineObjects.Database
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports DorraLor
Imports DorraLor.AutoKontoOptiObjects
Imports DorraLor.DbLib
Imports DorraLor.Ex
Imports DorraLor.Extensions
Imports DorraLor.Helpers
Imports DorraLor.Xpo
Imports DorraLor.Xpo.WinForms
Imports DorraLor.Xpo.WinForms.Helpers
Imports DorraLor.UtilsCo
Imports DorviNix.Formeln
Imports DorviNix.Upload
Imports DorviNix.Helper

Namespace Actions


    Public Class ImportStep1
        ''' <summary>
        ''' This name is read both when ColInfo creates its column and when each row's info cell is
        ''' written. Changing it between creating a table and filling it would break the info-cell
        ''' lookup.
        ''' </summary>
        Public Shared Property ColNameInfo As String = "ImportInfo"
        ''' <summary>
        ''' Raised only from the file branch of the text import, when the template's input mode asks
        ''' for paths. Handlers receive a NeedInfosFilePaths and may replace FilePathsToImport or
        ''' set Cancel.
        ''' </summary>
        Public Event NeedInfos As EventHandler(Of NeedInfosEventArgs)

        Private Sub OnNeedInfos(ByVal e As NeedInfosEventArgs)
            RaiseEvent NeedInfos(Me, e)
        End Sub


        ''' <summary>
        ''' Empty base type, so the one NeedInfos event can carry different kinds of requests.
        ''' </summary>
        Public Class NeedInfosEventArgs

        End Class


        Public Class NeedInfosFilePaths
            Inherits NeedInfosEventArgs

            Property FilePathsToImport As IEnumerable(Of String)
            ReadOnly Property DrImportVorlage As DatenXpo.ImportVorlage
            Property Cancel As Boolean = False

            ''' <summary>
            ''' The default path list holds only the template's configured file path, so a handler
            ''' that changes nothing imports exactly that one file.
            ''' </summary>
            Friend Sub New(ByVal DrImportVorlage As DatenXpo.ImportVorlage)
                _DrImportVorlage = DrImportVorlage
                FilePathsToImport = New String() {DrImportVorlage.TextImportFilePath}

            End Sub
        End Class


        ''' <summary>
        ''' Session must contain the ImportVorlage whose key equals IdImportVorlage, otherwise
        ''' DoItInTry throws.
        ''' </summary>
        Public Class Parameter
            Property Session As Session
            Property IdImportVorlage As Integer
        End Class

        Public Class ImportResult
            Property TbImport As TbImport
            Property DrVorlage As DatenXpo.ImportVorlage

            ReadOnly Property TbFieldsUsed As XPCollection(Of DatenXpo.ImportVorlageField)


            Public Sub New(ByVal DrVorlage As DatenXpo.ImportVorlage)
                Me.DrVorlage = DrVorlage
                _TbFieldsUsed = DrVorlage.Felder.GetRowsWithUseFilter(True, "Use")

            End Sub


        End Class

        Public Class TbImport
            Inherits DorraLor.Ado.RsTable

            Sub New()
                TableName = "ImportResult"

            End Sub


            ''' <summary>
            ''' Returns only the ColImport columns, in table order, so fills skip the Id and info
            ''' columns.
            ''' </summary>
            Public Function GetImportColumns() As List(Of ColImport)
                Return Columns.GetNewListFromItemsWithType(Of ColImport)()
            End Function


            Public Class ColInfo
                Inherits DataColumn

                Public Property ToolTip As String

                ''' <summary>
                ''' The column is always a string column named by the shared ColNameInfo value at
                ''' construction time.
                ''' </summary>
                Friend Sub New()
                    DataType = GetType(String)
                    ColumnName = ImportStep1.ColNameInfo
                    ToolTip = "Infos zur Quelle der importierten Zeile"

                End Sub

            End Class

            Public Class ColId
                Inherits DataColumn

                Sub New()
                    ColumnName = "Id"
                    DataType = GetType(Integer)

                End Sub


            End Class


            Public Class ColImport
                Inherits DataColumn

                Property DrField As DatenXpo.ImportVorlageField
                Property ColumnInfo As ColumnInfo

                ''' <summary>
                ''' The column name is the target field name, and its type is that property's type
                ''' on the template's target type. For example, a field "Length" backed by a Double
                ''' property becomes a Double column. An unknown property name throws before the
                ''' column exists.
                ''' </summary>
                Friend Sub New(ByVal DrVorlage As DatenXpo.ImportVorlage,
                               ByVal DrField As DatenXpo.ImportVorlageField,
                               ByVal ColumnInfo As ColumnInfo)
                    Me.DrField = DrField
                    Me.ColumnInfo = ColumnInfo
                    ColumnName = DrField.TargetFieldName

                    Dim TypTarget As Type = DrVorlage.GetTypeForTypImportTarget()
                    Dim Pi = TypTarget.GetProperty(DrField.TargetFieldName)
                    If Pi Is Nothing Then
                        Throw New ExceptionInfo($"Der Zielfeldname '{DrField.TargetFieldName}' ist ungültig.")
                    End If
                    DataType = Pi.PropertyType
                    Caption = ColumnInfo.CaptionHeader

                End Sub

            End Class

        End Class

        ''' <summary>
        ''' Per-instance cache of evaluators keyed by template field. It lives as long as this
        ''' ImportStep1, so later imports on the same instance reuse the evaluators created earlier.
        ''' </summary>
        Private ExpressionsEvaluatorSD As New EvaluatorAndDrvDic

        ''' <summary>
        ''' Public entry point. Exceptions from the import propagate to the caller unchanged.
        ''' </summary>
        Public Function DoCreateImportResult(ByVal Parameter As Parameter) As ImportResult
            Try
                Return DoItInTry(Parameter)
            Catch
                Throw
            End Try
        End Function


        Private Function DoItInTry(ByVal Parameter As Parameter) As ImportResult
            Dim DrVorlage As DatenXpo.ImportVorlage = Parameter.Session.GetObjectByKey(Of DatenXpo.ImportVorlage)(Parameter.IdImportVorlage)
            If DrVorlage Is Nothing Then
                Throw New ExceptionInfo($"Importvorlage für Id={Parameter.IdImportVorlage} nicht gefunden.")
            End If
            ' Needed because column names equal target field names, and a DataTable rejects a
            ' second column with the same name.
            DrVorlage.CheckDuplicateTargetFields()

            Dim Res As New ImportResult(DrVorlage)
            ' Passing True appends the info column, which both row fillers write to without
            ' checking for it.
            Res.TbImport = CreateImportResultTable(Res.DrVorlage, True)
            FillTbImport(Res)

            Return Res
        End Function


        Private Function CreateImportResultTable(ByVal DrVorlage As DatenXpo.ImportVorlage,
                                                 ByVal MitColInfo As Boolean) As TbImport
            ' An empty field list aborts before any table is built.
            Dim TbFields = DrVorlage.GetUsedFelderSortedForTyp()
            If TbFields.Count = 0 Then
                Throw New ExceptionInfo("Die Vorlage hat keine zu importierenden Felder.")
            End If
            Dim ColumnInfosTarget As ColumnInfoList = DrVorlage.GetColumnInfoForTypImportTarget().ColumnInfoLst
            Dim TbResult As New TbImport
            ' Column order is fixed: Id, then the import columns in the template's field order,
            ' then the optional info column.
            TbResult.Columns.Add(New TbImport.ColId)

            For Each DrField In TbFields
                ' Every target name must be known to the target type's column info. A single
                ' unknown name aborts the whole import before any row is read.
                Dim ColumnInfoTarget = ColumnInfosTarget.GetItemByFieldName(DrField.TargetFieldName)
                If ColumnInfoTarget Is Nothing Then
                    Throw New ExceptionInfo($"Der Import-Ziel-Feldname '{DrField.TargetFieldName}' ist für den Import-Typ '{DrVorlage.TypImportTarget}' nicht vorhanden.")
                End If
                TbResult.Columns.Add(New TbImport.ColImport(DrVorlage, DrField, ColumnInfoTarget))
            Next
            If MitColInfo Then
                TbResult.Columns.Add(New TbImport.ColInfo)
            End If

            Return TbResult

        End Function


        ''' <summary>
        ''' Any other source type returns the table with its columns but no rows.
        ''' </summary>
        Private Sub FillTbImport(ByVal Res As ImportResult)
            Select Case Res.DrVorlage.TypImportSource
                Case En.TypImportSourceEnum.Text
                    FillTbImportText(Res)
                Case En.TypImportSourceEnum.Datenbank
                    FillTbImportDatenbank(Res)
                Case Else
                    'nix

            End Select
        End Sub


        Private Sub FillTbImportText(ByVal Res As ImportResult)
            Select Case Res.DrVorlage.TypImportSourceText
                Case En.TypImportSourceTextEnum.Zwischenablage
                    ' The whole clipboard text is treated as one source and goes through the same
                    ' line splitting as a file.
                    If My.Computer.Clipboard.ContainsText = False Then
                        Throw New ExceptionInfo("In der Zwischenablage befindet sich kein Text.")
                    End If
                    Dim TextToImport As String = My.Computer.Clipboard.GetText()
                    FillTbImportText(Res, TextToImport)

                Case En.TypImportSourceTextEnum.Datei
                    Dim NeedFilePaths = New NeedInfosFilePaths(Res.DrVorlage)
                    NeedFilePaths.FilePathsToImport = New String() {Res.DrVorlage.TextImportFilePath}
                    Dim AskForFilePaths As Boolean = False
                    ' Decides whether to raise NeedInfos: never, only when the configured file
                    ' does not exist, or always.
                    Select Case Res.DrVorlage.TextImportFilePathInpuMode
                        Case En.ModeImportFileDialogEnum.niemals
                            'nix
                        Case En.ModeImportFileDialogEnum.Datei_nicht_vorhanden
                            AskForFilePaths = System.IO.File.Exists(Res.DrVorlage.TextImportFilePath) = False
                        Case En.ModeImportFileDialogEnum.immer
                            AskForFilePaths = True
                        Case Else
                            'nix
                    End Select

                    If AskForFilePaths Then
                        OnNeedInfos(NeedFilePaths)
                    End If
                    ' Cancel can only become True through a NeedInfos handler. The result's
                    ' TbImport is then Nothing, so callers must check it before use.
                    If NeedFilePaths.Cancel Then
                        Res.TbImport = Nothing
                    Else
                        ' One encoding, resolved from the template's name, is used for every file
                        ' in the list.
                        Dim ReadEncoding = FktString.Hole_Encoding_Von_Name(Res.DrVorlage.EncodingInfo)

                        ' All files append to the same table, so Ids keep counting across files. A
                        ' missing file throws FileNotFoundException after earlier files' rows have
                        ' already been added.
                        For Each FilePathToImport In NeedFilePaths.FilePathsToImport
                            If System.IO.File.Exists(FilePathToImport) = False Then
                                Throw New IO.FileNotFoundException(FilePathToImport, FilePathToImport)
                            End If
                            Dim TextToImport As String = System.IO.File.ReadAllText(FilePathToImport, ReadEncoding)
                            TextToImport = System.IO.File.ReadAllText(FilePathToImport, ReadEncoding)

                            FillTbImportText(Res, TextToImport)
                        Next
                    End If

                Case Else
                    'nix

            End Select


        End Sub


        Private Sub FillTbImportText(ByVal Res As ImportResult,
                                     ByVal TextToImport As String)
            Dim StartNichtImportieren As String = Res.DrVorlage.StartNotImport.TrimOk()
            Dim RemoveCharsAtStartEnde As String = vbLf & " " & vbCrLf
            Dim Trenner As String = vbLf
            ' CRLF is turned into LF before splitting, so the lines carry no trailing CR. For
            ' example, "a;b" CRLF "c;d" gives the lines "a;b" and "c;d".
            Dim TextSplitted As String() = TextToImport.Replace(vbCrLf, vbLf).SplitRs(Trenner, StringSplitOptions.None)

            ' FirstRowNumber1Base is 1-based. A value of 3 gives index 2, which skips two header
            ' lines. Zero or negative values start at the first line.
            Dim LowerRowIndex As Integer = Res.DrVorlage.FirstRowNumber1Base - 1
            If LowerRowIndex < 0 Then
                LowerRowIndex = 0
            End If
            For RowIndex = LowerRowIndex To TextSplitted.Count - 1
                Dim TextRowToImport = TextSplitted(RowIndex)
                ' Removes LF, space and CR from both ends of the line.
                TextRowToImport = FktString.Trim(TextRowToImport, RemoveCharsAtStartEnde, True, True)


                ' Blank lines are skipped. Lines starting with the template's StartNotImport
                ' prefix are also skipped. An empty prefix disables that check.
                Select Case True
                    Case TextRowToImport = ""
                        Continue For
                    Case StartNichtImportieren <> "" AndAlso TextRowToImport.StartsWith(StartNichtImportieren)
                        'nix
                    Case Else
                        ' RowIndex is the zero-based position in the split text, and it is passed
                        ' on as the row number for info and error texts.
                        DoInsertNewRowFromTextRow(Res, TextRowToImport, RowIndex)
                End Select
            Next


        End Sub


        Private Sub DoInsertNewRowFromTextRow(ByVal Res As ImportResult,
                                              ByVal RowToImport As String,
                                              ByVal RowNumber As Integer)
            Dim ColumnSeparator As String = DorraLor.Co.mCo.ReplaceTabulator(Res.DrVorlage.ColumnSeparator)
            ' A count of -1 keeps every field, including empty ones, so positions stay aligned.
            ' With the separator ";", the text "a;;c" yields three values. Binary comparison makes
            ' the split case-sensitive.
            Dim TextPosValues As String() = Split(RowToImport, ColumnSeparator, -1, CompareMethod.Binary)

            Dim NewRowImportedAppData = Res.TbImport.NewRow()

            Dim ImportColumns = Res.TbImport.GetImportColumns()
            For Each ColDaten In ImportColumns
                Dim Value As Object = DBNull.Value
                Select Case ColDaten.DrField.TypFieldValue
                    Case En.TypFieldValueEnum.FesterWert
                        Dim ValueText = ColDaten.DrField.FixValueText.TrimOk()
                        Value = GetValueFromText(ColDaten, ValueText, RowNumber)

                    Case En.TypFieldValueEnum.Datenquelle
                        ' Positions are 1-based. A position beyond the line's value count leaves
                        ' DBNull. For example, position 4 on "a;b;c" gives index 3, which is not
                        ' below 3.
                        Dim TextPos = ColDaten.DrField.TextPositionInSource1Base - 1
                        If TextPos < TextPosValues.Count Then
                            Dim ValueText = TextPosValues(TextPos).TrimOk()
                            Value = GetValueFromText(ColDaten, ValueText, RowNumber)
                        End If

                    Case En.TypFieldValueEnum.Expression
                        ' An evaluator is created on first use for a field and reused afterwards.
                        ' SetTextsToRow loads the current line's values before each evaluation.
                        Dim Evaluator = ExpressionsEvaluatorSD.ItemByField(ColDaten.DrField)
                        If Evaluator Is Nothing Then
                            Evaluator = ExpressionsEvaluatorSD.AddExpressionEvaluatorForText(ColDaten.DrField)
                        End If

                        Evaluator.SetTextsToRow(TextPosValues)

                        Value = Evaluator.DoEvaluate()

                    Case Else
                        'nix

                End Select
                NewRowImportedAppData(ColDaten) = Value
            Next

            ' The info text records the line index and the raw trimmed line.
            NewRowImportedAppData(ColNameInfo) = $"Line {RowNumber}, Values: {RowToImport}"
            ' The Id is the current row count plus one, giving 1, 2, 3 and so on across everything
            ' appended to this table.
            NewRowImportedAppData("Id") = Res.TbImport.Rows.Count + 1

            DoAddImportedRowToTable(Res, NewRowImportedAppData)

        End Sub
        ''' <summary>
        ''' Empty text yields DBNull. Color columns go through ColorConverter, and a parse failure
        ''' there leaves DBNull. Every other type goes through FktString.ValueFromText with DBNull
        ''' as its default. Any exception that escapes is rewrapped with the target field, row
        ''' number, source text and required type.
        ''' </summary>
        Private Function GetValueFromText(ByVal ColDaten As TbImport.ColImport,
                                          ByVal Text As String,
                                          ByVal RowNumber As Integer) As Object
            Try
                Dim Value As Object = DBNull.Value
                If Text = "" Then
                    Return Value
                End If

                Select Case True
                    Case GetType(Color) Is ColDaten.DataType
                        Dim ColorConverter As New Drawing.ColorConverter
                        Try
                            Value = ColorConverter.ConvertFromString(Text)
                        Catch ex As Exception
                            'nix
                        End Try

                    Case Else
                        Value = FktString.ValueFromText(Text, ColDaten.DataType, DBNull.Value, True)

                End Select
                Return Value

            Catch ex As Exception
                Dim Msg As String = $"Für die zu importierende Spalte '{ColDaten.DrField.TargetFieldName}' kann der Wert nicht in den Zieldatentyp '{ColDaten.ColumnInfo.DataType.Name}' umgewandelt werden."
                Msg &= $"{vbCrLf}Zeile in Quelle: {RowNumber}"
                Msg &= $"{vbCrLf}Wert in Quelle: {Text}"
                Msg &= $"{vbCrLf}Datentyp gefordert: {ColDaten.DataType.ToString()}"
                Throw New ExceptionInfo($"{Msg}{vbCrLf.X2()}{ex.GetAllMessages(True, True, True)}")
            End Try
        End Function


        Private Sub FillTbImportDatenbank(ByVal Res As ImportResult)
            Dim Sqx As New QueryExecuteHelper() With {
                    .ConnectionString = Res.DrVorlage.DbConnectionString,
                    .SqlQueryXml = Res.DrVorlage.DbQueryXml
                    }
            ' The query's full result is loaded before any row is copied.
            Dim TbQuery As Ado.RsTable = Sqx.DoExecute(Of Ado.RsTable)()
            Dim ImportColumns As List(Of TbImport.ColImport) = Res.TbImport.GetImportColumns()
            ' Runs before the loop, so a missing source column fails before any row is added.
            CheckAlleZielColsVorhandenInTbQuery(TbQuery, ImportColumns)

            ' RowCounter is zero-based when passed on as the row number. The error text adds one,
            ' so the first row is reported as "Zeile = 1".
            Dim RowCounter As Integer = 0
            For Each Dr As DataRow In TbQuery.Rows
                Try
                    DoInsertNewRowFromDataRow(Res, TbQuery, Dr, RowCounter, ImportColumns)
                    RowCounter += 1
                Catch ex As Exception
                    AppendExMessage(ex, $"Zeile = {RowCounter + 1}", vbCrLf)
                    Throw
                End Try
            Next

        End Sub


        ''' <summary>
        ''' Only Datenquelle columns are checked. An empty source field name counts as missing, just
        ''' like a name the query does not return.
        ''' </summary>
        Private Sub CheckAlleZielColsVorhandenInTbQuery(ByVal TbQuery As DataTable,
                                                        ByVal ImportColumns As List(Of TbImport.ColImport))
            For Each ImportColumn In ImportColumns
                If ImportColumn.DrField.TypFieldValue = En.TypFieldValueEnum.Datenquelle Then
                    Dim ColExists As Boolean = False
                    Dim SourceName As String = ImportColumn.DrField.DbSourceFieldName
                    If SourceName <> "" Then
                        Dim col As DataColumn = TbQuery.Columns(ImportColumn.DrField.DbSourceFieldName)
                        If col IsNot Nothing Then
                            ColExists = True
                        End If
                    End If

                    If ColExists = False Then
                        Throw New ExceptionInfo($"Die zu importierende Spalte '{ImportColumn.ColumnName}' ist in der Abfrage nicht vorhanden (Abfrage-Feldname='{SourceName}').")
                    End If
                End If
            Next
        End Sub


        Private Sub DoInsertNewRowFromDataRow(ByVal Res As ImportResult,
                                              ByVal Table As Ado.RsTable,
                                              ByVal RowToImport As DataRow,
                                              ByVal RowNumber As Integer,
                                              ByVal ImportColumns As List(Of TbImport.ColImport))
            Dim NewRowImportedAppData = Res.TbImport.NewRow()

            For Each ImportColumn In ImportColumns
                Try
                    Dim Value As Object = DBNull.Value
                    Select Case ImportColumn.DrField.TypFieldValue
                        Case En.TypFieldValueEnum.FesterWert
                            Value = GetValueFromText(ImportColumn, ImportColumn.DrField.FixValueText.TrimOk(), RowNumber)

                        Case En.TypFieldValueEnum.Datenquelle
                            Dim SourceColumnName As String = ImportColumn.DrField.DbSourceFieldName
                            Dim SourceColumn As DataColumn = Table.Columns(SourceColumnName)
                            If SourceColumn Is Nothing Then
                                Throw New ExceptionInfo($"Die zu importierende Spalte '{SourceColumnName}' ist in der Quelltabelle nicht vorhanden.")
                            End If

                            ' The source value is copied unconverted. Conversion to the column
                            ' type happens on the assignment below.
                            Value = RowToImport(SourceColumnName)

                        Case En.TypFieldValueEnum.Expression
                            Try
                                Dim Evaluator = ExpressionsEvaluatorSD.ItemByField(ImportColumn.DrField)
                                If Evaluator Is Nothing Then
                                    Evaluator = ExpressionsEvaluatorSD.AddExpressionEvaluatorForText(ImportColumn.DrField)
                                End If

                                ' In the database path, the evaluator receives the whole source
                                ' row instead of split texts.
                                Evaluator.SetValuesDbRowToRow(RowToImport)

                                Value = Evaluator.DoEvaluate()
                            Catch ex As Exception
                                AppendExMessage(ex, $"Expression='{ImportColumn.DrField.ExpressionString}'", vbCrLf)
                                Throw
                            End Try

                        Case Else
                            'nix

                    End Select

                    ' The DataRow assignment converts to the column's DataType. A failure is
                    ' rewrapped with the column name, row number and source value.
                    Try
                        NewRowImportedAppData(ImportColumn) = Value
                    Catch ex As Exception
                        Dim Msg As String = $"Für die zu importierende Spalte '{ImportColumn.ColumnName}' kann der Wert nicht in den Zieldatentyp umgewandelt werden."
                        Msg &= $"{vbCrLf}Zeile in Quelle: {RowNumber}"
                        Msg &= $"{vbCrLf}Wert in Quelle: {Value.ToString()}"
                        Throw New ExceptionInfo($"{Msg}{vbCrLf.X2()}{ex.GetAllMessages(True, True, True)}")
                    End Try
                Catch ex As Exception
                    AppendExMessage(ex, $"Zielspalte ='{ImportColumn.ColumnName}'", vbCrLf)
                    AppendExMessage(ex, $"Zieldatentyp ='{ImportColumn.DataType.Name}'", vbCrLf)
                    Throw
                End Try
            Next
            NewRowImportedAppData("Id") = Res.TbImport.Rows.Count + 1
            ' The info text lists every query column value, not just the imported ones.
            NewRowImportedAppData(ColNameInfo) = $"Line {RowNumber}, Values: {GetAllTextsValues(RowToImport)}"

            DoAddImportedRowToTable(Res, NewRowImportedAppData)

        End Sub


        ''' <summary>
        ''' Walks every column of the source row in table order, turning nulls into empty strings,
        ''' and passes each text to ThRef with ";".
        ''' </summary>
        Private Function GetAllTextsValues(ByVal Dr As DataRow) As String
            Dim Res As String = ""
            For Each col As DataColumn In Dr.Table.Columns
                Dim Text = If(Dr.IsNull(col), "", Dr(col).ToString())
                Res.ThRef(Text, ";")
            Next
            Return Res
        End Function
        ''' <summary>
        ''' Single point where finished rows enter the result table, shared by the text and database
        ''' paths.
        ''' </summary>
        Private Sub DoAddImportedRowToTable(ByVal Res As ImportResult,
                                            ByVal ZielRow As DataRow)
            Res.TbImport.Rows.Add(ZielRow)

        End Sub

    End Class

End Namespace
