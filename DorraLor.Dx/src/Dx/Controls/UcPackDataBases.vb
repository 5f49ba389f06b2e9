' Lists databases from plain connection strings and open connections in a grid, lets the user pick
' rows, and compacts the picked ones one after another on a background task. Packing works on
' cloned rows inside a Packer object, and the Packer does no compaction itself: for each database
' it raises NeedPacking, which the control passes on to its own host. Progress comes back through
' ChangedState, which is marshalled to the UI thread and copied onto the grid's own row objects by
' Id. IsWorkingReal mirrors the Packer's IsWorking and drives which of the Pack and Cancel buttons
' is enabled.
Imports System.ComponentModel.DataAnnotations
Imports System.IO
Imports DorraLor.Attr.Daten
Imports DorraLor.Dx
Imports DorraLor.En.Dx
Imports DorraLor.Extensions
Imports DorraLor.Helpers

Namespace Dx.Controls
Public Class UcPackDataBases
    Inherits Base.ucBaseDx

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property ConnectionStrings As New List(Of String)
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Connections As New List(Of Data.Common.DbConnection)

    ''' <summary>
    ''' Backing field for IsWorkingReal. It is only set from the Packer's state events or from
    ''' Cancel when no Packer exists.
    ''' </summary>
    Private _IsWorkingReal As Boolean = False
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property IsWorkingReal As Boolean
        Get
            Return _IsWorkingReal
        End Get
        Private Set(value As Boolean)
            ' Returning on an unchanged value means the buttons and cursor are only touched when
            ' the state actually flips.
            If Me.IsWorkingReal = value Then
                Exit Property
            End If
            _IsWorkingReal = value

            Me.EnablenButtons()
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property DatabasesToPack As New DatabaseToPackLst
    ''' <summary>
    ''' Filled by InitView and used by the first-load handler, so InitView must have run before that
    ''' handler binds and locks the editors.
    ''' </summary>
    Private Property ControlsToBind As IEnumerable(Of DevExpress.XtraEditors.BaseEdit)

    Public Sub New()
        MyBase.New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

    Private Sub Me_HandleCreatingFirstRuntime(sender As Object, e As EventArgs) Handles Me.HandleCreatingFirstRuntime
        Me.InitView()
    End Sub


    ''' <summary>
    ''' Builds all rows, binds grid and detail editors, and preselects every row. Rows from
    ''' ConnectionStrings come first, then those from Connections, so with two strings and one
    ''' connection the Ids are 1, 2 and 3.
    ''' </summary>
    Private Sub Me_LoadFirstRuntime(sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime

        ' ---------------------------
        ' es wird alles in Databases zusammengekarrt
        For Each Cs In Me.ConnectionStrings

            Dim EventArgs = Global.DorraLor.GlobalEvents.OnUsingConnectionString(Nothing, Cs, Nothing, Nothing)
            ' Only the connection string returned by the event is stored, so a handler can replace
            ' the string before the row parses it.
            Me.DatabasesToPack.Add(Nothing, EventArgs.ConnectionString)
        Next

        For Each Connection In Me.Connections
            Me.DatabasesToPack.Add(Connection, Connection.ConnectionString)
        Next


        ' Sets every row to its idle state and reads the current file sizes before the grid first
        ' shows them.
        Me.DatabasesToPack.Reset()
        Me.GrdDatabases.DataSource = Me.DatabasesToPack
        Dim Binding = FktBaseEdits.BindBaseEditsToObject(Me.ControlsToBind, Me.DatabasesToPack)
        ' The detail editors are only for viewing the focused row.
        FktBaseEdits.Set_ReadOnly(True, Me.ControlsToBind, False)

        ' -------------------------
        ' init Grid
        Me.GvDatabases.Init_Allow(False, False, DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom, True, True)
        ' Check-box selection is what DoPack later reads to decide which databases to pack.
        Me.GvDatabases.Init_Selection(True, DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect, DevExpress.Utils.EditorShowMode.Default, 30)
        ' All rows start checked, so pressing Pack without changes packs every database.
        Me.GvDatabases.SelectAll()


        Me.GrdDatabases.UseEmbeddedNavigator = False


        Me.EnablenButtons()
    End Sub

    ''' <summary>
    ''' Generates the grid columns and the detail editors from the attributes on DatabaseToPack, so
    ''' adding a property with a Display attribute there adds a column and an editor.
    ''' </summary>
    Public Sub InitView()
        ' ----------------------------
        ' Columns
        Dim ColumnInfoGridColumns = FktColumnInfoGridView.PopulateGridColumnsFromColumnInfos(Of DatabaseToPack)(Me.GvDatabases, Nothing, Nothing)

        ' ------------------
        ' tell Nav which is linked View
        Me.NavDatabases.Control = Me.GvDatabases


        ' -----------------------------
        ' Controls fürs Edit erzeugen 
        Dim ColumnInfoBaseEditLst = FktColumnInfoLayoutControl.CreateControlsForTypeInLayoutControlGroup(Of DatabaseToPack)(Me.LcgDetails, Nothing, Nothing, Nothing)
        Me.ControlsToBind = ColumnInfoBaseEditLst.GetBaseEdits()
        ' Editor buttons are stripped from the generated editors, since the detail view is
        ' read-only anyway.
        Dim ButtonsRemoved = Me.ControlsToBind.RemoveEditorButtons(False, True)
    End Sub


    Private Sub BtnPack_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click, BtnPack.Click
        ' Both buttons share this handler; TrySub wraps the call so an exception from starting or
        ' cancelling is handled there rather than escaping the click event.
        Me.TrySub(Sub() Me.DoButtonClick(CType(sender, DevExpress.XtraEditors.SimpleButton)), True, Nothing)
    End Sub

    Private Sub DoButtonClick(Btn As DevExpress.XtraEditors.SimpleButton)
        Select Case True
            Case Btn Is Me.BtnPack
                Me.DoPack()
            Case Btn Is Me.BtnCancel
                Me.DoCancel()
        End Select
    End Sub

    ''' <summary>
    ''' Starts a packing run for the checked rows unless one is still running. The Packer from the
    ''' last run stays assigned after it finishes, so only its IsWorking flag decides whether a new
    ''' run may start.
    ''' </summary>
    Private Sub DoPack()
        If Me.PackerObj IsNot Nothing Then
            If Me.PackerObj.IsWorking Then
                Exit Sub
            End If
        End If

        ' Clears results of a previous run and re-reads the sizes on disk, so the original size
        ' shown is the file's size right before this run.
        Me.DatabasesToPack.Reset()
        Me.GvDatabases.RefreshData()
        Dim SelectedRows = Me.GvDatabases.GetSelectedRows(Of DatabaseToPack)()
        If SelectedRows.Count = 0 Then
            Me.MsgDX("Keine Datenbank gewählt.", MessageBoxIcon.Asterisk, Nothing, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' The Packer gets clones, so the worker thread never changes the bound rows; each clone
        ' keeps its row's Id for matching results back.
        Dim DatabasesToPack As New DatabaseToPackLst
        For Each Dtp In SelectedRows
            DatabasesToPack.Add(Dtp.Clone)
        Next

        ' A new Packer per run also gives a fresh cancel flag. Assigning the WithEvents field
        ' hooks its events to the handlers below before Start runs.
        Me.PackerObj = New Packer(DatabasesToPack)
        ' Start blocks until every database is done, so it runs on a pool thread to keep the UI
        ' responsive.
        System.Threading.Tasks.Task.Run(Sub()
                                            Me.PackerObj.Start()
                                        End Sub)
    End Sub

    ''' <summary>
    ''' Cancel only sets a flag that the Packer checks before each database, so the database
    ''' currently being packed still finishes. Without a Packer this simply forces the idle button
    ''' state.
    ''' </summary>
    Private Sub DoCancel()
        If Me.PackerObj IsNot Nothing Then
            Me.PackerObj.Cancel()
        Else
            Me.IsWorkingReal = False
        End If
    End Sub

    Private WithEvents PackerObj As Packer


    ''' <summary>
    ''' Receives state changes raised on the worker thread. A null DatabaseToPack means the Packer's
    ''' overall working state changed; otherwise one database moved to a new step.
    ''' </summary>
    Private Sub EhPackerChangedState(sender As Object, e As Packer.ChangedStateEventArgs) Handles PackerObj.ChangedState
        If Me.InvokeRequired Then
            ' Invoke waits for the UI thread, so the worker does not go on to the next step until
            ' the grid row has been updated.
            Me.Invoke(Sub() Me.EhPackerChangedState(sender, e))
            Exit Sub
        End If

        Dim Packer = CType(sender, Packer)

        If e.DatabaseToPack Is Nothing Then
            Me.IsWorkingReal = Packer.IsWorking
            ' -----------------------
            ' immer refreshen wenn am Ende sind
            If Me.IsWorkingReal = False Then
                Me.GvDatabases.RefreshData()
            End If
        Else
            ' ----------------------
            ' ändern der Darsteallung des gerade bearbeiteten Rows
            Dim DatabaseToPack = Me.DatabasesToPack.FindFirstObjectByMatch(Function(x) x.Id = e.DatabaseToPack.Id)
            DatabaseToPack.StateWorking = e.DatabaseToPack.StateWorking

            ' Result and error text are copied only when the step is finished, because the Packer
            ' sets them just before reporting Fertig.
            If e.DatabaseToPack.StateWorking = En.StateWorking.Fertig Then
                DatabaseToPack.StateResult = e.DatabaseToPack.StateResult
                If DatabaseToPack.StateResult = En.StateResult.Fehler Then
                    DatabaseToPack.ErrorText = e.DatabaseToPack.ErrorText
                End If
                If DatabaseToPack.StateResult = En.StateResult.OK Then
                    ' SQL Server rows have no file, and a file may be missing, so no packed size is
                    ' read for them and their percentage stays 0.
                    If File.Exists(DatabaseToPack.FullFilename) Then
                        Dim FileInfo As New FileInfo(DatabaseToPack.FullFilename)
                        DatabaseToPack.FileSizePacked = FileInfo.Length
                    End If
                End If
            End If
            ' Only the changed row is redrawn, which also repaints the result colour from
            ' CustomDrawCell.
            Dim RowHandle = Me.GvDatabases.FindRow(DatabaseToPack)
            Me.GvDatabases.RefreshRow(RowHandle)
        End If
    End Sub

    ''' <summary>
    ''' Re-raised from the Packer unchanged and without marshalling, so handlers run on the worker
    ''' thread and must set Handled after packing the database themselves.
    ''' </summary>
    Public Event NeedPacking As EventHandler(Of Packer.NeedPackingEventArgs)


    Private Sub EhPackerNeedPacking(sender As Object, e As Packer.NeedPackingEventArgs) Handles PackerObj.NeedPacking
        RaiseEvent NeedPacking(sender, e)
    End Sub

    ''' <summary>
    ''' Colours only the result cell: red for Fehler, light green for OK. Other results keep the
    ''' default appearance.
    ''' </summary>
    Private Sub GvDatabases_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GvDatabases.CustomDrawCell
        If e.Column Is Nothing Then
            Exit Sub
        End If
        If e.Column.FieldName <> "StateResult" Then
            Exit Sub
        End If
        Dim Dtp = Me.GvDatabases.GetRow(Of DatabaseToPack)(e.RowHandle)
        If Dtp Is Nothing Then
            Exit Sub
        End If

        Dim Color As System.Drawing.Color = Nothing
        Select Case Dtp.StateResult
            Case En.StateResult.Fehler
                e.Appearance.BackColor = System.Drawing.Color.Red
            Case En.StateResult.OK
                e.Appearance.BackColor = System.Drawing.Color.LightGreen
        End Select

    End Sub

    ''' <summary>
    ''' Keeps exactly one of Pack and Cancel enabled: Cancel while a run is active, Pack while idle,
    ''' with a wait cursor during a run. It may be reached from the worker thread through
    ''' IsWorkingReal, hence the Invoke.
    ''' </summary>
    Private Sub EnablenButtons()
        If Me.InvokeRequired Then
            Me.Invoke(Sub() Me.EnablenButtons())
            Exit Sub
        End If


        If Me.IsWorkingReal = True Then
            Me.Cursor = Cursors.WaitCursor
        Else
            Me.Cursor = Cursors.Default
        End If
        Me.EnablenUndRefreshLcis(Me.IsWorkingReal, New DevExpress.XtraLayout.LayoutControlItem() {Me.LciBtnCancel})
        Me.EnablenUndRefreshLcis(Not Me.IsWorkingReal, New DevExpress.XtraLayout.LayoutControlItem() {Me.LciBtnPack})

    End Sub

    Private Sub EnablenUndRefreshLcis(Enabled As Boolean, Lcis() As DevExpress.XtraLayout.LayoutControlItem)
        FktLayoutControl.Enablen_LCIs(Enabled, Lcis)
        For Each Lci In Lcis
            ' Repaints each button's control at once so the enabled state is visible without
            ' waiting for the next paint cycle.
            Lci.Control.Refresh()
        Next
    End Sub


    <Serializable>
    Public Class DatabaseToPackLst
        Inherits List(Of DatabaseToPack)
        ''' <summary>
        ''' Ids are the list count plus one, giving 1, 2, 3 in adding order; they stay unique only
        ''' as long as rows are added through this method and none are removed.
        ''' </summary>
        Friend Overloads Function Add(Connection As Data.Common.DbConnection, Cs As String) As DatabaseToPack
            Dim DTP = New DatabaseToPack(Me.Count + 1, Connection, Cs)
            MyBase.Add(DTP)
            Return DTP
        End Function

        Friend Sub Reset()
            For Each Obj In Me
                Obj.Reset()
            Next
        End Sub

        ''' <summary>
        ''' Connection is excluded from serialization, so after FktBlob.CloneObj it is assigned
        ''' again from the source row at the same index.
        ''' </summary>
        Public Overloads Function Clone() As DatabaseToPackLst
            Dim Clon = CType(FktBlob.CloneObj(Me), DatabaseToPackLst)
            For i As Integer = 0 To Me.Count - 1
                Clon(i).Connection = Me(i).Connection
            Next

            Return Clon
        End Function
    End Class

    ''' <summary>
    ''' One database row: its parsed type, file, sizes and the current packing step and result.
    ''' Setters go through SetValue so the bound grid and editors see changes.
    ''' </summary>
    <Serializable>
    Public Class DatabaseToPack
        Inherits PropertyChangedBase
        Public Enum DataBaseTypEnum
            MsAccess
            SqlServer
            SQLite
        End Enum
        <Display(Name:="Id")>
        Public ReadOnly Property Id As Integer

        Private _ConnectionString As String
        <System.ComponentModel.ReadOnly(True)>
        <Display(ShortName:="ConnectionString", Description:="die Verbindung zur Datenbank")>
        <RepositoryInfo(RepositoryItemType:=GetType(DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit))>
        Public Property ConnectionString As String
            Get
                Return _ConnectionString
            End Get
            Set(value As String)
                Me.SetValue(_ConnectionString, value, "ConnectionString")
            End Set
        End Property

        ''' <summary>
        ''' Kept out of serialization, so the Clone methods must copy it by hand.
        ''' </summary>
        <NonSerialized>
        Private _Connection As Data.Common.DbConnection
        Public Property Connection As Data.Common.DbConnection
            Get
                Return _Connection
            End Get
            Friend Set(value As Data.Common.DbConnection)
                _Connection = value
            End Set
        End Property

        Private _FullFilename As String = ""
        <Display(ShortName:="Dateiname-Full", Description:="der komplette Dateiname der Datendatei")>
        Public Property FullFilename As String
            Get
                Return _FullFilename
            End Get
            Private Set(value As String)
                Me.SetValue(_FullFilename, value, "FullFilename")

                ' Setting the filename reads the file's size at once, so FileSizeOri is set as
                ' soon as the constructor parses a file path.
                Me.CheckFileSize()
            End Set
        End Property

        <Display(ShortName:="Verzeichnis", Description:="Verzeichnis der Datendatei")>
        Public ReadOnly Property Folder As String
            Get
                ' SQL Server rows and rows whose string could not be parsed have no filename, so
                ' they report an empty folder instead of calling GetDirectoryName.
                If Me.FullFilename = "" Then
                    Return ""
                End If
                Return Path.GetDirectoryName(Me.FullFilename)
            End Get
        End Property

        Private _DatabaseName As String
        <Display(ShortName:="Datenbankname", Description:="der Datenbankname")>
        Public Property DatabaseName As String
            Get
                Return _DatabaseName
            End Get
            Private Set(value As String)
                Me.SetValue(_DatabaseName, value, "DatabaseName")
            End Set
        End Property

        Private _FileSizeOri As Long
        <Display(ShortName:="Dateigröße\noriginal", Description:="die Dateigröße (in Bytes) vor dem Packen")>
        Public Property FileSizeOri As Long
            Get
                Return _FileSizeOri
            End Get
            Private Set(value As Long)
                Me.SetValue(_FileSizeOri, value, "FileSizeOri")
            End Set
        End Property

        Private _FileSizePacked As Long
        <Display(ShortName:="Dateigröße\npacked", Description:="die Dateigröße (in Bytes) nach dem Packen")>
        Public Property FileSizePacked As Long
            Get
                Return _FileSizePacked
            End Get
            Friend Set(value As Long)
                Me.SetValue(_FileSizePacked, value, "FileSizePacked")
            End Set
        End Property

        Private _DataBaseTyp As DataBaseTypEnum
        <Display(ShortName:="Datenbank\ntyp", Description:="der Typ der Datenbank")>
        Public Property DataBaseTyp As DataBaseTypEnum
            Get
                Return _DataBaseTyp
            End Get
            Private Set(value As DataBaseTypEnum)
                Me.SetValue(_DataBaseTyp, value, "DataBaseTyp")
            End Set
        End Property

        Private _StateWorking As En.StateWorking
        <Display(Name:="Status", ShortName:="Status", Description:="")>
        Public Property StateWorking As En.StateWorking
            Get
                Return _StateWorking
            End Get
            Friend Set(value As En.StateWorking)
                Me.SetValue(_StateWorking, value, "StateWorking")
            End Set
        End Property

        Private _StateResult As En.StateResult
        <Display(Name:="Ergebnis", ShortName:="Ergebnis", Description:="")>
        Public Property StateResult As En.StateResult
            Get
                Return _StateResult
            End Get
            Friend Set(value As En.StateResult)
                Me.SetValue(_StateResult, value, "StateResult")
            End Set
        End Property

        Private _ErrorText As String
        <System.ComponentModel.ReadOnly(True)>
        <Display(Name:="Fehler", ShortName:="Fehler", Description:="")>
        <RepositoryInfo(RepositoryItemType:=GetType(DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit))>
        Public Property ErrorText As String
            Get
                Return _ErrorText
            End Get
            Friend Set(value As String)
                Me.SetValue(_ErrorText, value, "ErrorText")
            End Set
        End Property

        <Display(Name:="ist offen", ShortName:="offen", Description:="gibt an, ob die angegebene Verbindung offnen ist")>
        Public ReadOnly Property IsOpen As Boolean
            Get
                If Me.Connection Is Nothing Then
                    Return False
                End If
                ' Only an existing connection in the Open state counts; DoPack uses this to decide
                ' whether to close it and open it again afterwards.
                Return Me.Connection.State = ConnectionState.Open
            End Get
        End Property

        <Display(Name:="verkleinert in Prozent", ShortName:="kleiner\nin %", Description:="die Komprimierung der Datei in Prozent")>
        <[Format](DisplayFormat:="n2", FormatType:=FormatType.[Double])>
        Public ReadOnly Property SmallerInPercent As Double
            Get
                ' Both sizes must be positive, so unpacked, failed and fileless rows show 0. For
                ' 1,000 bytes packed to 250: 250 / 1000 * 100 = 25, shown as 75 percent smaller.
                If Me.FileSizeOri > 0 And Me.FileSizePacked > 0 Then
                    Dim Rtn As Double = CDbl(Me.FileSizePacked) / CDbl(Me.FileSizeOri) * 100
                    Return 100 - Rtn
                Else
                    Return 0
                End If
            End Get
        End Property

        Public Sub New(Id As Integer, Connection As Data.Common.DbConnection, ConnectionString As String)
            Me.Id = Id
            Me.Connection = Connection
            Me.ConnectionString = ConnectionString
            ' Any exception while reading the connection string is swallowed. The row then keeps
            ' its defaults: MsAccess as the first enum value, an empty filename and no size.
            ' Rows built from ConnectionStrings have no Connection, so their type is read from the
            ' connection string.
            Try
                ' Select Case True runs the first branch whose test is True. With a Connection the
                ' test checks the connection's type, otherwise it inspects the connection string.
                Select Case True
                    Case If(Me.Connection Is Nothing, FktConnectionString.IsForMsAccess(Me.ConnectionString), Me.Connection.IsOleDbConnection)
                        Me.DataBaseTyp = DataBaseTypEnum.MsAccess

                        Dim OleDbConnectionStringBuilder = New Data.OleDb.OleDbConnectionStringBuilder(Me.ConnectionString)
                        Me.FullFilename = OleDbConnectionStringBuilder.DataSource
                        Me.DatabaseName = Path.GetFileName(Me.FullFilename)
                    Case If(Me.Connection Is Nothing, FktConnectionString.IsForSqlServer(Me.ConnectionString), Me.Connection.IsSqlConnection)
                        Me.DataBaseTyp = DataBaseTypEnum.SqlServer

                        Dim ConnectionStringBuilder = New Data.SqlClient.SqlConnectionStringBuilder(Me.ConnectionString)
                        Me.DatabaseName = ConnectionStringBuilder.InitialCatalog
                    Case If(Me.Connection Is Nothing, FktConnectionString.IsForSQLite(Me.ConnectionString), Me.Connection.IsSQLiteConnection)
                        Me.DataBaseTyp = DataBaseTypEnum.SQLite

                        Dim DbConnectionStringBuilder = New Data.Common.DbConnectionStringBuilder
                        DbConnectionStringBuilder.ConnectionString = Me.ConnectionString

                        ' If the SQLite string has no data source key, the filename stays empty
                        ' and DatabaseName becomes empty too.
                        Dim key = "data source"
                        If DbConnectionStringBuilder.ContainsKey(key) Then
                            Me.FullFilename = CType(DbConnectionStringBuilder(key), String)
                        End If
                        Me.DatabaseName = Path.GetFileName(Me.FullFilename)
                End Select

            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Returns the row to its idle state and re-reads the original size from disk. The packed
        ''' size is cleared after that read, so SmallerInPercent is 0 until a new result comes in.
        ''' </summary>
        Friend Sub Reset()
            Me.StateWorking = En.StateWorking.Nix
            Me.StateResult = En.StateResult.Undefined
            Me.CheckFileSize()
            Me.FileSizePacked = 0
            Me.ErrorText = ""
        End Sub

        Private Sub CheckFileSize()
            ' With no filename the previous FileSizeOri is kept; a missing file sets it to 0.
            If Me.FullFilename <> "" Then
                Dim FileInfo As New FileInfo(Me.FullFilename)
                If FileInfo.Exists Then
                    Me.FileSizeOri = FileInfo.Length
                Else
                    Me.FileSizeOri = 0
                End If
            End If
        End Sub

        ''' <summary>
        ''' Used by the control's DoPack to give the Packer its own copy that keeps the Id and the
        ''' Connection.
        ''' </summary>
        Public Overloads Function Clone() As DatabaseToPack
            Dim Clon = CType(FktBlob.CloneObj(Me), DatabaseToPack)
            Clon.Connection = Me.Connection

            Return Clon
        End Function
    End Class


    ''' <summary>
    ''' Runs one packing pass over a list of rows on the calling thread and reports every step
    ''' through ChangedState; the packing work itself is left to NeedPacking handlers.
    ''' </summary>
    Public Class Packer
        Public ReadOnly Property DatabasesToPack As DatabaseToPackLst

        Private _IsWorking As Boolean
        Public Property IsWorking As Boolean
            Get
                Return _IsWorking
            End Get
            Private Set(value As Boolean)
                If Me.IsWorking = value Then
                    Exit Property
                End If
                _IsWorking = value

                ' Each change of IsWorking raises ChangedState with no row, which is how the
                ' control learns a run has started or ended.
                Me.OnChangedState(Nothing)
            End Set
        End Property

        ''' <summary>
        ''' Set once by Cancel and never reset, so after cancelling every row not yet started in
        ''' this Packer is marked Cancel.
        ''' </summary>
        Private _IsCanceled As Boolean
        Public Property IsCanceled As Boolean
            Get
                Return _IsCanceled
            End Get
            Private Set(value As Boolean)
                If Me.IsCanceled = value Then
                    Exit Property
                End If
                _IsCanceled = value
            End Set
        End Property

        Public Class ChangedStateEventArgs
            Inherits System.EventArgs
            Public ReadOnly Property DatabaseToPack As DatabaseToPack
            Public Sub New(DatabaseToPack As DatabaseToPack)
                Me.DatabaseToPack = DatabaseToPack

            End Sub
        End Class

        Public Class NeedPackingEventArgs : Inherits ChangedStateEventArgs
            ''' <summary>
            ''' Must be set to True by a handler that has packed the database; left False, DoPack
            ''' throws and the row ends as Fehler.
            ''' </summary>
            Public Property Handled As Boolean = False
            Public Sub New(DatabaseToPack As DatabaseToPack)
                MyBase.New(DatabaseToPack)

            End Sub
        End Class

        Public Event ChangedState As EventHandler(Of ChangedStateEventArgs)

        Private Sub OnChangedState(DatabaseToPack As DatabaseToPack)
            RaiseEvent ChangedState(Me, New ChangedStateEventArgs(DatabaseToPack))
        End Sub
        Public Event NeedPacking As EventHandler(Of NeedPackingEventArgs)

        ''' <summary>
        ''' Returns the same args object the handlers received, so their Handled flag can be read
        ''' after the raise.
        ''' </summary>
        Private Function OnNeedPacking(DatabaseToPack As DatabaseToPack) As NeedPackingEventArgs
            Dim EventArgs As New NeedPackingEventArgs(DatabaseToPack)
            RaiseEvent NeedPacking(Me, EventArgs)

            Return EventArgs
        End Function

        Public Sub New(DatabasesToPack As DatabaseToPackLst)
            Me.DatabasesToPack = DatabasesToPack
        End Sub

        ''' <summary>
        ''' Exceptions escaping DoWork are swallowed, so IsWorking always returns to False and the
        ''' final ChangedState always fires.
        ''' </summary>
        Public Sub Start()
            Me.IsWorking = True
            Try
                Me.DoWork()
            Catch ex As Exception

            End Try
            Me.IsWorking = False
        End Sub

        Public Sub Cancel()
            Me.IsCanceled = True
        End Sub
        ''' <summary>
        ''' All rows are first reported as Wartend so the grid shows the whole queue, then they are
        ''' processed one at a time in list order.
        ''' </summary>
        Private Sub DoWork()
            ' -----------------------------
            ' alle auf "wartend"
            For Each DatabaseToPack In Me.DatabasesToPack
                DatabaseToPack.StateWorking = En.StateWorking.Wartend
                Me.OnChangedState(DatabaseToPack)
            Next

            ' --------------------------------
            ' und anpacken
            For Each DatabaseToPack In Me.DatabasesToPack
                Me.DoWork(DatabaseToPack)
            Next
        End Sub

        ''' <summary>
        ''' Reports WirdBearbeitet, decides the result, then reports Fertig. An exception from
        ''' packing is turned into Fehler with its messages, so one failing database does not stop
        ''' the rest.
        ''' </summary>
        Private Sub DoWork(DatabaseToPack As DatabaseToPack)
            DatabaseToPack.StateWorking = En.StateWorking.WirdBearbeitet
            Me.OnChangedState(DatabaseToPack)
            Try
                ' The cancel flag is checked per database, so a cancel during a long pack takes
                ' effect at the next row.
                If Me.IsCanceled Then
                    DatabaseToPack.StateResult = En.StateResult.Cancel
                Else
                    Me.DoPack(DatabaseToPack)
                    DatabaseToPack.StateResult = En.StateResult.OK
                End If
            Catch ex As Exception
                DatabaseToPack.StateResult = En.StateResult.Fehler
                DatabaseToPack.ErrorText = ex.GetAllMessages(True, False, True)
            End Try
            DatabaseToPack.StateWorking = En.StateWorking.Fertig
            Me.OnChangedState(DatabaseToPack)
        End Sub

        ''' <summary>
        ''' An open connection is closed before the handler packs the file and reopened afterwards,
        ''' even when packing fails. A failure to reopen is ignored so it cannot replace the packing
        ''' result.
        ''' </summary>
        Private Sub DoPack(DatabaseToPack As DatabaseToPack)
            Dim WasOpen = DatabaseToPack.IsOpen
            If WasOpen Then
                DatabaseToPack.Connection.Close()
            End If


            Try
                Select Case True
                    Case Else
                        ' hier ist die Anwendung gefragt (durch Raise)
                        Dim EventArgs = Me.OnNeedPacking(DatabaseToPack)
                        If EventArgs.Handled = False Then
                            Throw New Exception("Event 'NeedPacking' muß das Packen ausführen.")
                        End If
                End Select

            Catch ex As Exception
                ' Rethrows the packing error unchanged so DoWork can record it after the Finally
                ' block has reopened the connection.
                Throw

            Finally
                If WasOpen Then
                    Try
                        DatabaseToPack.Connection.Open()
                    Catch ex As Exception

                    End Try
                End If
            End Try
        End Sub
    End Class

End Class
End Namespace
