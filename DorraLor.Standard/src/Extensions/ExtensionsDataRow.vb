Imports System.Runtime.CompilerServices

Namespace Extensions
Public Module ExtensionsDataRow


    <Extension()>
    Public Sub SetValue(ByVal DataRow As DataRow, ByVal Value As Object, <CallerMemberName> Optional ByVal FN As String = Nothing)
        ' An unknown column name throws here. Read-only columns are not unlocked, unlike the
        ' ColumnName overload further down.
        DataRow(FN) = Value
    End Sub

    <Extension()>
    Public Function GetValue(ByVal DataRow As DataRow, ByVal Fn As String, Optional ByVal StdDbNull As Object = Nothing) As Object

        If DataRow.IsNull(Fn) Then
            Return StdDbNull
        Else
            Return DataRow(Fn)
        End If

    End Function

    <Extension()>
    Public Function GetValue(ByVal DR As DataRow, <CallerMemberName> Optional ByVal FN As String = Nothing,
                       Optional ByVal Std_DBNull_or_Nothing As Object = Nothing, Optional Version As DataRowVersion = DataRowVersion.Default) As Object
        ' A missing row and a row lacking the requested version both yield the caller's default.
        If DR Is Nothing Then Return Std_DBNull_or_Nothing
        If DR.HasVersion(Version) = False Then Return Std_DBNull_or_Nothing
        Dim Value As Object = DR(FN, Version)
        Return ExtensionsObject.GetValueOrDefault(Value, Std_DBNull_or_Nothing)
    End Function


    <Extension()>
    Public Function GetValueOfT(Of T)(ByVal DR As DataRow, <CallerMemberName> Optional ByVal FN As String = Nothing,
                       Optional ByVal Std_DBNull_or_Nothing As T = Nothing, Optional Version As DataRowVersion = DataRowVersion.Default) As T
        If DR Is Nothing Then Return Std_DBNull_or_Nothing
        ' A row lacking the requested version yields Std_DBNull_or_Nothing. Example:
        ' GetInt with default -1 on a deleted row's Current version gives -1.
        If DR.HasVersion(Version) = False Then Return Std_DBNull_or_Nothing
        Dim Value As Object = DR(FN, Version)
        Return ExtensionsObject.GetValueOrDefault(Value, Std_DBNull_or_Nothing)
    End Function


    ''' <summary>
    ''' Typed readers all delegate to GetValueOfT. Called from a property without FN, the property
    ''' name is the column name.
    ''' </summary>
    <Extension()>
    Public Function GetString(ByVal DR As DataRow, <CallerMemberName> Optional ByVal FN As String = Nothing,
                       Optional ByVal Std_Null_or_Nothing As String = "", Optional Version As DataRowVersion = DataRowVersion.Default) As String
        Return GetValueOfT(DR, FN, Std_Null_or_Nothing, Version)
    End Function

    <Extension()>
    Public Function GetInt(ByVal DR As DataRow, <CallerMemberName> Optional ByVal FN As String = Nothing,
                       Optional ByVal Std_Null_or_Nothing As Integer = 0, Optional Version As DataRowVersion = DataRowVersion.Default) As Integer
        Return GetValueOfT(DR, FN, Std_Null_or_Nothing, Version)
    End Function

    <Extension()>
    Public Function GetLong(ByVal DR As DataRow, <CallerMemberName> Optional ByVal FN As String = Nothing,
                       Optional ByVal Std_Null_or_Nothing As Long = 0, Optional Version As DataRowVersion = DataRowVersion.Default) As Long
        Return GetValueOfT(DR, FN, Std_Null_or_Nothing, Version)
    End Function

    <Extension()>
    Public Function GetDouble(ByVal DR As DataRow, <CallerMemberName> Optional ByVal FN As String = Nothing,
                       Optional ByVal Std_Null_or_Nothing As Double = 0, Optional Version As DataRowVersion = DataRowVersion.Default) As Double
        Return GetValueOfT(DR, FN, Std_Null_or_Nothing, Version)
    End Function

    <Extension()>
    Public Function GetBool(ByVal DR As DataRow, <CallerMemberName> Optional ByVal FN As String = Nothing,
                       Optional ByVal Std_Null_or_Nothing As Boolean = False, Optional Version As DataRowVersion = DataRowVersion.Default) As Boolean
        Return GetValueOfT(DR, FN, Std_Null_or_Nothing, Version)
    End Function


    <Extension()>
    Public Function GetBlob(ByVal DR As DataRow, <CallerMemberName> Optional ByVal FN As String = Nothing,
                       Optional ByVal Std_Null_or_Nothing As Byte() = Nothing, Optional Version As DataRowVersion = DataRowVersion.Default) As Byte()
        Return GetValueOfT(DR, FN, Std_Null_or_Nothing, Version)
    End Function


    <Extension()>
    Public Function GetDate(ByVal DR As DataRow, <CallerMemberName> Optional ByVal FN As String = Nothing,
                       Optional ByVal Std_Null_or_Nothing As Date = Nothing, Optional Version As DataRowVersion = DataRowVersion.Default) As Date
        Return GetValueOfT(DR, FN, Std_Null_or_Nothing, Version)
    End Function


    <Extension()>
    Public Function GetStringRef(ByVal DR As DataRow, ByVal FN As String, ByRef resValue As String, Optional ByVal StdDbNullOrNothing As String = "") As Boolean
        resValue = GetString(DR, FN, StdDbNullOrNothing)
        ' The return value tells a stored value apart from a DBNull that was replaced by the
        ' default.
        Return IsNotNull(DR, FN)
    End Function

    <Extension()>
    Public Function GetIntRef(ByVal DR As DataRow, ByVal FN As String, ByRef resValue As Integer, Optional ByVal StdDbNullOrNothing As Integer = Nothing) As Boolean
        resValue = GetInt(DR, FN, StdDbNullOrNothing)
        Return IsNotNull(DR, FN)
    End Function

    <Extension()>
    Public Function GetDoubleRef(ByVal DR As DataRow, ByVal FN As String, ByRef resValue As Double, Optional ByVal StdDbNullOrNothing As Double = Nothing) As Boolean
        resValue = GetDouble(DR, FN, StdDbNullOrNothing)
        Return IsNotNull(DR, FN)
    End Function

    <Extension()>
    Public Function GetBoolRef(ByVal DR As DataRow, ByVal FN As String, ByRef resValue As Boolean, Optional ByVal StdDbNullOrNothing As Boolean = Nothing) As Boolean
        resValue = GetBool(DR, FN, StdDbNullOrNothing)
        Return IsNotNull(DR, FN)
    End Function

    <Extension()>
    Public Function ToDataRowView(DataRow As DataRow) As DataRowView
        ' The row's index in Rows is used as the view index. This matches only while DefaultView
        ' shows every row, unsorted and unfiltered, in Rows order.
        Return DataRow.Table.DefaultView(DataRow.Table.Rows.IndexOf(DataRow))
    End Function


    ''' <summary>
    ''' Übernimmt den Inhalt der Felder des <see cref="DataRow"/>'s mit den gleichen Namen.
    ''' Sinnvoll bei DataTable mit gleichem Aufbau (fast immer der Fall)
    ''' </summary>
    ''' <param name="DrQuelle">Zeile, aus der übernommen wird.</param>
    ''' <param name="NichtUebernehmen">Enthält die Namen des Ziel-Felder, die nicht überschrieben werden.</param>
    ''' <returns>Array, enthält die Namen der Felder, deren Inhalt übernommen wurden.</returns>
    <Extension()>
    Public Function UebernehmeGleicheFeldnamen(DrZiel As DataRow, DrQuelle As DataRow, Optional ByVal NichtUebernehmen As String() = Nothing) As String()
        ' BeginEdit and EndEdit group all copied values into a single edit, so row validation and
        ' change events run once at EndEdit rather than once per column.
        DrZiel.BeginEdit()
        If NichtUebernehmen Is Nothing Then NichtUebernehmen = {}
        Dim resListe As New List(Of String)
        Dim ColCol = DrZiel.Table.Columns
        For Each Col As DataColumn In DrQuelle.Table.Columns
            Dim StrColumnName = Col.ColumnName
            ' Excluded names are matched case-insensitively against the source column names.
            If NichtUebernehmen.Contains(StrColumnName, StringComparison.OrdinalIgnoreCase) = False Then
                If ColCol.Contains(StrColumnName) Then
                    Dim objColumnZiel = ColCol(StrColumnName)
                    ' Read-only target columns are skipped and left out of the returned list, so
                    ' the result names only the columns actually written.
                    If objColumnZiel.ReadOnly = False Then
                        Dim objValueQuelle = DrQuelle(Col)
                        DrZiel(StrColumnName) = objValueQuelle
                        ' The result lists names in source-table column order. Example: source A,
                        ' B, C; target B, C (C read-only); excluded {} gives {"B"}.
                        resListe.Add(StrColumnName)
                    End If
                End If
            End If
        Next
        DrZiel.EndEdit()
        Return resListe.ToArray
    End Function

    ''' <summary>
    ''' Gibt an, ob der in der DB (ColumnName) abgelegte Wert nicht DbNull ist.
    ''' </summary>
    ''' <param name="Dr">Zeile, die geprüft werden soll.</param>
    ''' <param name="ColumnName">Feld, das geprüft werden soll.</param>
    ''' <returns>True, wenn der Wert nicht DbNull ist</returns>
    <Extension()>
    Public Function IsNotNull(ByVal Dr As DataRow, ByVal ColumnName As String) As Boolean
        Return Dr.IsNull(ColumnName) = False
    End Function

    ''' <summary>
    ''' Gibt an, ob der in der DB (Column) abgelegte Wert nicht DbNull ist.
    ''' </summary>
    ''' <param name="Dr">Zeile, die geprüft werden soll.</param>
    ''' <param name="Column">Spalte, die geprüft werden soll.</param>
    ''' <returns>True, wenn der Wert nicht DbNull ist</returns>
    <Extension()>
    Public Function IsNotNull(ByVal Dr As DataRow, ByVal Column As DataColumn) As Boolean
        Return Dr.IsNull(Column) = False
    End Function

    ''' <summary>
    ''' Setzt den Inhalt des einen Feldes (<paramref name="FnZi"/>) auf den Inhalt eines anderen Feldes (<paramref name="FnQu"/>).
    ''' </summary>
    ''' <param name="DrQu">Zeile, aus der das Feld gelesen wird.</param>
    ''' <param name="FnQu">Feldname, aus dem der Wert gelesen wird.</param>
    ''' <param name="DrZi">Zeile, in der das Feld gesetzt werden soll.</param>
    ''' <param name="FnZi">Feldname, in das der Wert geschrieben werden soll.</param>
    <Extension()>
    Public Sub SetValueTo(ByVal DrQu As DataRow, FnQu As String, ByVal DrZi As DataRow, Optional ByVal FnZi As String = "")
        ' An empty target name copies into the column of the same name.
        If FnZi = "" Then FnZi = FnQu
        DrZi.Item(FnZi) = DrQu.Item(FnQu)
    End Sub

    ''' <summary>
    ''' Setzt den Inhalt der <paramref name="Fns_Qu_Zi"/> von der Quellzeile in die Ziel-Zeile. 
    ''' Hierbei ist, abweichend zu den anderen GetValue...-Funktionen der Quell-Feldname ungerade, der Ziel-Feldname gerade bezeichnet. 
    ''' </summary>
    ''' <param name="DrQu">Zeile, aus der die Felder gelesen werden.</param>
    ''' <param name="DrZi">Zeile, in die die Feldinhalte geschrieben werden.</param>
    ''' <param name="Fns_Qu_Zi">Enthält die Paare der Feldnamen, die übertragen werden sollen. Fns_Qu: Quell-Feld, Fns_Zi: Ziel-Feld.</param>
    <Extension()>
    Public Sub SetValuesTo(ByVal DrQu As DataRow, ByVal DrZi As DataRow, ByVal Fns_Qu_Zi As String())
        ' The array holds pairs: even indexes are sources, odd indexes are targets. Example:
        ' {"A","B","C","D"} copies A to B and C to D. An odd length fails on the last pair.
        For Index = 0 To Fns_Qu_Zi.Count - 1 Step 2
            SetValueTo(DrQu, Fns_Qu_Zi(Index), DrZi, Fns_Qu_Zi(Index + 1))
        Next
    End Sub

    ''' <summary>
    ''' Setzt den Inhalt des einen Feldes (<paramref name="FnZi"/>) auf den Inhalt eines anderen Feldes (<paramref name="FnQu"/>).
    ''' </summary>
    ''' <param name="DrZi">Zeile, in der das Feld gesetzt werden soll.</param>
    ''' <param name="FnZi">Feldname, in das der Wert geschrieben werden soll.</param>
    ''' <param name="DrQu">Zeile, aus der das Feld gelesen wird.</param>
    ''' <param name="FnQu">Feldname, aus dem der Wert gelesen wird.</param>
    <Extension()>
    Public Sub SetValueFrom(ByVal DrZi As DataRow, FnZi As String, ByVal DrQu As DataRow, Optional ByVal FnQu As String = "")
        If FnQu = "" Then FnQu = FnZi
        DrZi(FnZi) = DrQu.Item(FnQu)
    End Sub

    ''' <summary>
    ''' Setzt den Inhalt der <paramref name="Fns_Zi_Qu"/> von der Quell-Zeile in die Ziel-Zeile. 
    ''' Hierbei ist, abweichend zu den anderen GetValue...-Funktionen der Ziel-Feldname ungerade, der Quell-Feldname gerade bezeichnet. 
    ''' </summary>
    ''' <param name="DrZi">Zeile, in die die Feldinhalte geschrieben werden.</param>
    ''' <param name="DrQu">Zeile, aus der die Felder gelesen werden.</param>
    ''' <param name="Fns_Zi_Qu">Enthält die Paare der Feldnamen, die übertragen werden sollen. Fns_Zi: Ziel-Feld, Fns_Qu: Quell-Feld.</param>
    <Extension()>
    Public Sub SetValuesFrom(ByVal DrZi As DataRow, ByVal DrQu As DataRow, ByVal Fns_Zi_Qu As String())
        ' Even indexes are targets and odd indexes are sources. Example: {"X","Y"} writes source Y
        ' into target X.
        For Index = 0 To Fns_Zi_Qu.Count - 1 Step 2
            SetValueFrom(DrZi, Fns_Zi_Qu(Index), DrQu, Fns_Zi_Qu(Index + 1))
        Next
    End Sub

    ''' <summary>
    ''' Überschreibt den Inhalt Spaltenwerte der DataRow mit <paramref name="NewValue"/>
    ''' </summary>
    ''' <param name="Dr">Zeile, deren Inhalt überschrieben werden soll.</param>
    ''' <param name="NewValue">Neuer Wert.</param>
    <Extension()>
    Public Sub SetValueToAllColumns(ByVal Dr As DataRow, ByVal NewValue As Object)
        With Dr
            Dim Items As Object() = .ItemArray
            Items.SetValueToAllItems(NewValue)
            .ItemArray = Items
        End With
    End Sub

    <Extension()>
    Public Function trGetColumnOrdinals(ByVal Tb As DataTable, ByVal ColumnNamen As String()) As Integer()
        Dim resValue(ColumnNamen.Length - 1) As Integer
        For Index = 0 To ColumnNamen.Count - 1
            ' Every name must exist. An unknown name makes Columns return Nothing, and reading
            ' Ordinal then throws.
            resValue(Index) = Tb.Columns(ColumnNamen(Index)).Ordinal
        Next
        Return resValue
    End Function

    <Extension()>
    Public Function trGetValuesArray(ByVal Dr As DataRow, ByVal ColumnNamen As String()) As Object()
        Dim resValue(ColumnNamen.Length - 1) As Object
        For Index = 0 To ColumnNamen.Count - 1
            resValue(Index) = Dr(ColumnNamen(Index))
        Next
        Return resValue
    End Function

    <Extension()>
    Public Function trGetValuesArray(ByVal Dr As DataRow, ByVal ColumnOrdinales As Int32()) As Object()
        Dim resValue(ColumnOrdinales.Length - 1) As Object
        For Index = 0 To ColumnOrdinales.Count - 1
            resValue(Index) = Dr(ColumnOrdinales(Index))
        Next
        Return resValue
    End Function

    ''' <summary>
    ''' Belegt alle Felder einer DataRow mit einem Wert, der für einen DataTypen als Demo taugt.
    ''' </summary>
    ''' <param name="Dr">DataRow, die belgt werden soll.</param>
    ''' <param name="FnsNicht">Liste aller Feldnamen, die nicht gefüllt werden sollen.</param>
    <Extension()>
    Public Sub SetValueDemoToAllColumnsLautDataType(ByVal Dr As DataRow, Optional ByVal FnsNicht As IEnumerable(Of String) = Nothing)
        If FnsNicht Is Nothing Then FnsNicht = {}
        For Each Col As DataColumn In Dr.Table.Columns
            ' Excluded columns keep their current value.
            If FnsNicht.Contains(Col.ColumnName, StringComparison.OrdinalIgnoreCase) Then Continue For
            Dim DemoWert = FktTypes.GetDemoWert(Col.DataType)
            ' Types without a demo value are set to DBNull, so the column must allow nulls.
            If DemoWert Is Nothing Then DemoWert = DBNull.Value
            Dr(Col) = DemoWert
        Next
    End Sub

    <Extension()>
    Public Sub Set_UpdateInfos(ByVal DR As DataRow, ByVal UserName As String, ByVal UseNew As Boolean, ByVal UseUpdate As Boolean, ByVal Use_Update_Count As Boolean, Optional ByVal Datum As Date = Nothing)
        ' With neither flag set, the row and the user name are left untouched.
        If Not (UseNew Or UseUpdate) Then Return
        Dim Tb As DataTable = DR.Table
        ' An omitted date arrives as Date.MinValue and is replaced by the current UTC time.
        If Datum = Date.MinValue Then Datum = Date.UtcNow
        ' Only an empty name raises the NeedUserNameDbSave event; a handler can supply the name
        ' through the event args.
        CheckUserName(UserName)
        If UseNew Then
            SetDRWennOK(DR, "DateNew", Datum)
            SetDRWennOK(DR, "UserNew", UserName)
            ' With both flags set, the count is first set to 0 and then incremented below, so a
            ' new row ends at 1.
            If Use_Update_Count Then SetDRWennOK(DR, "Update_Count", 0)
        End If
        If UseUpdate Then
            SetDRWennOK(DR, "DateUpdated", Datum)
            SetDRWennOK(DR, "UserUpdated", UserName)
            If Use_Update_Count Then
                ' The increment writes through the indexer, so a read-only Update_Count column is
                ' not unlocked as in SetValue.
                If DR.Table.Columns.Contains("Update_Count") Then DR("Update_Count") = GetInt(DR, "Update_Count") + 1
            End If
        End If
    End Sub

    Private Sub CheckUserName(ByRef UserName As String)
        If UserName = "" Then
            Dim Args As New GlobalEvents.NeedUserNameDbSaveEventArgs(UserName)
            GlobalEvents.OnNeedUserNameDbSave(Nothing, Args)
            UserName = Args.UserName
        End If
    End Sub

    ''' <summary>
    ''' Goes through the ColumnName overload of SetValue, so missing columns are ignored and
    ''' read-only columns are still written.
    ''' </summary>
    Private Sub SetDRWennOK(ByVal DR As DataRow, ByVal FN As String, ByVal Value As Object)
        SetValue(DR, FN, Value)
    End Sub

    <Extension()>
    Public Sub SetValue(ByVal DataRow As DataRow, ByVal ColumnName As String, ByVal Value As Object)
        Dim Col As DataColumn = DataRow.Table.Columns(ColumnName)
        ' An unknown column name is ignored silently.
        If Col IsNot Nothing Then
            Dim WarReadOnly As Boolean = Col.ReadOnly
            ' ReadOnly is lifted only for this one assignment and then restored.
            If WarReadOnly Then Col.ReadOnly = False
            Try
                DataRow(Col) = Value
            Finally
                If WarReadOnly Then Col.ReadOnly = True
            End Try
        End If
    End Sub

    <Extension()>
    Public Function IsChanged(ByVal Row As DataRow) As Boolean
        ' Unchanged, Deleted and Detached rows always report False.
        Select Case Row.RowState
            Case DataRowState.Added, DataRowState.Modified
                For Each Col As DataColumn In Row.Table.Columns
                    ' Despite its name, ValueOriginal starts with the Current value. Added rows
                    ' have no Original version, so they compare Current against Proposed.
                    Dim ValueOriginal As Object = Row(Col, DataRowVersion.Current)
                    Dim ValueProposed As Object = ValueOriginal
                    If Row.HasVersion(DataRowVersion.Original) Then ValueOriginal = Row(Col, DataRowVersion.Original)
                    If Row.HasVersion(DataRowVersion.Proposed) Then ValueProposed = Row(Col, DataRowVersion.Proposed)
                    ' Object.Equals treats two DBNull.Value as equal, so a null left null does not
                    ' count as a change.
                    If Not Object.Equals(ValueOriginal, ValueProposed) Then Return True
                Next
                Return False
        End Select
        Return False
    End Function

End Module
End Namespace
