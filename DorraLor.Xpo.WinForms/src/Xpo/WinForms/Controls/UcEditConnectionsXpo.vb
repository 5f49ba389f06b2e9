' A grid editor for the rows of an XPO table of stored connections: it binds a collection of
' tbConnections and adds navbar actions that test a row's connection, pick its database through a
' dialog, show path placeholders and open an Access file. On the first runtime handle creation,
' the grid columns are generated from tbConnections' column infos, and the ConnectionKey column
' gets a combo box of enum names or supplied strings. After that, ConnectionInfo opens its data
' layer and session, and its collection becomes the grid's data source. Navbar clicks commit
' pending edits and then dispatch on the button name, while each row focus change updates the
' ACCESS button.
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Xpo
Imports DevExpress.Xpo.DB
Imports DevExpress.Xpo.DB.Exceptions
Imports DorraLor.Dx
Imports DorraLor.Dx.Controls.Base
Imports DorraLor.Dx.Controls.Grid
Imports DorraLor.Dx.Controls.NavBar
Imports DorraLor.Extensions
Imports DorraLor.Xpo.Daten
Imports System.Linq
Imports System.ComponentModel
Imports DorraLor.Helpers

Namespace Xpo.WinForms.Controls
Public Class UcEditConnectionsXpo
    Inherits ucBaseDx

    ''' <summary>
    ''' Kept so EnablenButtons can enable this button on its own, based on the kind of connection in
    ''' the focused row.
    ''' </summary>
    Private BtnAccess As DevExpress.XtraBars.BarButtonItem

#Region "Properties"
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property DorraLorReplacePaths As ReplaceValueList = Nothing


#End Region

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Initialisierungen nach dem InitializeComponent()-Aufruf hinzufügen.

    End Sub

#Region "Classes" 'Mein Codetemplate

    ''' <summary>
    ''' Holds the source of the connections table, either a ready collection or a connection string
    ''' or Access file from which one is built.
    ''' </summary>
    Public Class CConnectionInfo
        Public Property FullFilenameMdb As String
        Public Property ConnectionString As String
        Public Property tbConnections As DevExpress.Xpo.XPCollection(Of tbConnections)
        ''' <summary>
        ''' SchemaOnly lets XPO create missing tables and columns of the connections table in an
        ''' existing database.
        ''' </summary>
        Public Property AutoCreateOption As AutoCreateOption = AutoCreateOption.SchemaOnly
        Public Sub SetConnectionsReal()


            ' Builds the collection only once; a collection assigned from outside is left as it
            ' is.
            If Me.tbConnections Is Nothing Then
                ' In VB an unset (Nothing) string also equals "", so a missing connection string
                ' falls back to one derived from FullFilenameMdb.
                If Me.ConnectionString = "" Then
                    Me.ConnectionString = FktConnections.GetConnectionStringAccess(Me.FullFilenameMdb)
                End If


                Dim Dl = FktConnections.GetDataLayer(Me.ConnectionString, Me.AutoCreateOption)
                Dim Sess = New DevExpress.Xpo.Session(Dl)

                Me.tbConnections = Sess.CreateXpCollection(Of tbConnections)(True)
            End If

        End Sub
    End Class

    ''' <summary>
    ''' Chooses the enum whose names fill the ConnectionKey combo, and the combo's edit style.
    ''' </summary>
    Public Class CKeyEnumInfo
        Public Property KeyEnumType As Type = Nothing
        Public Property TextEditStyle As TextEditStyles = TextEditStyles.Standard
        Public Sub New()

        End Sub
        Public Sub New(ByVal KeyEnumType As Type, ByVal TextEditStyle As TextEditStyles)
            Me.KeyEnumType = KeyEnumType
            Me.TextEditStyle = TextEditStyle
        End Sub
    End Class

#End Region

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ConnectionInfo As New CConnectionInfo

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property KeyEnumInfo As New CKeyEnumInfo()

    'Wird für die Connection-Key-Spalte benötigt. Const-String oder Enum. Die Enum wird von den hinzugefügt
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ConnectionKeyComboValues As IEnumerable(Of String)

    Public ReadOnly Property DrFocused As tbConnections
        Get
            ' Each action method returns early when this yields Nothing.
            Return Me.GvConnections.GetFocusedRow(Of tbConnections)
        End Get
    End Property

#Region "Übergabe"

#End Region

#Region "Init"

    Private Sub ucEditConnectionsXpo_HandleCreatingFirstRuntime(Sender As Object, e As EventArgs) Handles Me.HandleCreatingFirstRuntime

        ' This runs before the columns are built because EhRepositoryItemCreating reads
        ' ConnectionKeyComboValues; an enum type overrides any list assigned to the property.
        If Me.KeyEnumInfo.KeyEnumType IsNot Nothing Then
            Me.ConnectionKeyComboValues = System.Enum.GetNames(Me.KeyEnumInfo.KeyEnumType)
        End If

        ' The handlers are attached to shared events, so they stay attached only while this
        ' control's columns are generated; otherwise they would also react to other grids and keep
        ' this control referenced.
        AddHandler FktColumnInfoRepositoryItem.RepositoryItemCreating, AddressOf Me.EhRepositoryItemCreating
        AddHandler FktColumnInfoRepositoryItem.RepositoryItemCreated, AddressOf Me.EhRepositoryItemCreated
        Me.InitViewAndEditors()
        RemoveHandler FktColumnInfoRepositoryItem.RepositoryItemCreating, AddressOf Me.EhRepositoryItemCreating
        RemoveHandler FktColumnInfoRepositoryItem.RepositoryItemCreated, AddressOf Me.EhRepositoryItemCreated
        ' Binding happens after the columns exist, so the data source is attached to the generated
        ' columns.
        Me.SetData()
    End Sub

    Private Sub ucEditConnectionsXpo_LoadFirstRuntime(Sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime

        Me.SetTexts()
        Me.GvConnections.Init_Allow(True, True, NewItemRowPosition.Bottom, True, False)
        Me.EnablenButtons()
    End Sub
#End Region

#Region "Prozeduren"
    ''' <summary>
    ''' Columns from tbConnections' column infos (the RepositoryItemCreating/-Created handlers are
    ''' attached meanwhile) and the navbar's buttons, named as DoItemClick expects.
    ''' </summary>
    Private Sub InitViewAndEditors()
        PopulateGridColumnsFromColumnInfos(Of tbConnections)(Me.GvConnections, Nothing, Nothing)
        With Me.NavConnections
            .Control = Me.GvConnections
            ._Add_NavButtonAddNew()
            ._Add_NavButtonDelete()
            ._Add_BarButton("TEST", "Verbindung testen", -1, Images.Bitmaps.refresh_16, True, BarItemPaintStyle.CaptionGlyph, "öffnet die Verbindung der markierten Zeile", En.EnablenWie.HasValidCurrentRow)
            ._Add_BarButton("EDIT", Me.BtnBuild.Caption, -1, My.Resources.Resources.wizard_16x16, False, BarItemPaintStyle.CaptionGlyph, "wählt die Datenbank der markierten Zeile", En.EnablenWie.HasValidCurrentRow)
            ._Add_BarButton("Paths", "Bekannte Pfade", -1, Nothing, False, BarItemPaintStyle.CaptionGlyph, "zeigt die Platzhalter für Pfade", En.EnablenWie.None)
            Me.BtnAccess = ._Add_BarButton("ACCESS", "Access-Datei öffnen", -1, Nothing, False, BarItemPaintStyle.CaptionGlyph, "öffnet die Access-Datei der markierten Zeile", En.EnablenWie.HasValidCurrentRow)
        End With
    End Sub

    ''' <summary>
    ''' Shows the known path placeholders (DorraLorReplacePaths, else the standard ones).
    ''' </summary>
    Private Sub DoPaths()
        ' Falls back to an empty list when no replacement paths were assigned.
        Dim Uc As New Dx.Controls.ucBekanntePfade With {.DorraLorReplacePaths = If(Me.DorraLorReplacePaths, New ReplaceValueList)}
        ' The object returned by DoShow is disposed as soon as the call returns.
        Dx.Forms.fShow1Control.DoShow(Me, "Bekannte Pfade", Nothing, Uc).Dispose()
    End Sub

    ''' <summary>
    ''' SetConnectionsReal must run first, because it creates the collection that is assigned here.
    ''' </summary>
    Private Sub SetData()
        Me.ConnectionInfo.SetConnectionsReal()
        Me.GrdConnections.DataSource = Me.ConnectionInfo.tbConnections
        Me.GvConnections.CenterColumnHeaders()
    End Sub
#End Region

#Region "EventHandler"
    Private Sub EhRepositoryItemCreating(Sender As Object, e As FktColumnInfoRepositoryItem.RepositoryItemCreatingEventArgs)
        Select Case e.ColumnInfo.FieldName
            Case "ConnectionKey"
                ' With no values, the column keeps the editor that FktColumnInfoRepositoryItem
                ' would create on its own.
                If Me.ConnectionKeyComboValues IsNot Nothing AndAlso Me.ConnectionKeyComboValues.Count > 0 Then
                    e.RepositoryItem = New RepositoryItemComboBox
                End If
        End Select
    End Sub

    Private Sub EhRepositoryItemCreated(Sender As Object, e As FktColumnInfoRepositoryItem.RepositoryItemCreatedEventArgs)
        Select Case e.ColumnInfo.FieldName
            Case "ConnectionKey"
                ' EhRepositoryItemCreating supplies a combo only when the list has entries, so the
                ' copy below expects ConnectionKeyComboValues to be set.
                Dim rpiCombo = TryCast(e.RepositoryItem, RepositoryItemComboBox)
                If rpiCombo IsNot Nothing Then
                    Dim TextEditStyle = If(Me.KeyEnumInfo.KeyEnumType Is Nothing, TextEditStyles.HideTextEditor, TextEditStyles.Standard)
                    ' Sorting a copy orders the items alphabetically without changing the
                    ' property's sequence.
                    Dim lstCombo As New List(Of String)(Me.ConnectionKeyComboValues)
                    lstCombo.Sort()

                    FktRpiCombo.Combo_Strings({rpiCombo}, lstCombo, Me.KeyEnumInfo.TextEditStyle)

                End If

        End Select
    End Sub
    Private Sub NavConnections_ItemClick(
            ByVal Sender As Object,
            ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
            Handles NavConnections.ItemClick
        Me.TrySub1(AddressOf DoItemClick, e, True, Nothing)
    End Sub

    Private Sub GvConnections_FocusedRowObjectChanged(sender As Object, e As FocusedRowObjectChangedEventArgs) Handles GvConnections.FocusedRowObjectChanged
        Me.EnablenButtons()
    End Sub

#End Region


#Region "Button-Prozeduren"
    Private Sub DoItemClick(ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        ' Commits edits still open in the grid, so the actions use the focused row's stored
        ' connection string.
        Me.ValidateChildren()
        Me.GvConnections.UpdateCurrentRow()

        ' These names are the keys given to _Add_BarButton in InitViewAndEditors; the add and
        ' delete buttons are not handled here.
        Select Case e.Item.Name
            Case "TEST"
                Me.DoTest()

            Case "EDIT"
                Me.DoBuild()


            Case "Paths"
                Me.DoPaths()

            Case "ACCESS"
                Me.DoOpenAccessFile()
        End Select
    End Sub

    Private Sub DoBuild()
        Dim DrFocused = Me.DrFocused
        If DrFocused Is Nothing Then Return
        ' GlobalEvents subscribers can rewrite the string in Read mode before the dialog shows it,
        ' and in Save mode before it is stored. The returned args are used, not the original
        ' value.
        Dim args = Global.DorraLor.GlobalEvents.OnUsingConnectionString(Nothing, DrFocused.ConnectionString, En.ModeReadSave.Read, Me)
        Dim ConnStr = FktDxUi.GetConnectionStringFromDialog(Me, args.ConnectionString, False)
        ' An empty result means the dialog produced no string, and the row is left unchanged.
        If ConnStr <> "" Then
            Dim args_ = Global.DorraLor.GlobalEvents.OnUsingConnectionString(Nothing, ConnStr, En.ModeReadSave.Save, Me)
            DrFocused.ConnectionString = args_.ConnectionString
            ' Saves the row at once through its XPO session, without waiting for a grid edit.
            DrFocused.Save()
        End If

    End Sub

    Private Sub DoTest()
        Dim DrFocused = Me.DrFocused
        If DrFocused Is Nothing Then Return
        Try
            ' AutoCreateOption.None opens the database without creating schema; Using disposes the
            ' test data layer after the message.
            Using DL As IDataLayer = FktDataLayer.GetDataLayer(DrFocused.ConnectionString, AutoCreateOption.None, True)
                Dim Kennung = DL?.Connection.Hole_Text_ConnAnzeige("keine Verbindung")
                mFktDirekt.MsgDX(Me, $"Verbindung zu '{Kennung}' Ok.", MessageBoxIcon.Information, Nothing, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
            End Using

        Catch ex As Exception
            ' For a database that cannot be opened, the inner exception is raised, so the caller
            ' sees the underlying driver error instead of the XPO wrapper.
            If TypeOf ex Is UnableToOpenDatabaseException Then Throw ex.InnerException
            Throw
        End Try

    End Sub


    Private Sub DoOpenAccessFile()
        Dim DrFocused = Me.DrFocused
        If DrFocused Is Nothing Then Return
        ' Derives the Access file path from the row's connection string and checks that the file
        ' exists before opening it with the system.
        Dim FullFilename = FktConnections.GetAccessFilename(DrFocused.ConnectionString, True)
        FktFiles.ErrorIfFileNotExist(FullFilename, "")
        DorraLor.WinForms.FktApi.Open_Datei(FullFilename)
    End Sub
#End Region

#Region "Utils"
    Private Sub SetTexts()
        ' The null-conditional chain leaves the caption Nothing if the collection, session, data
        ' layer or connection is missing.
        Me.lblConnConnections.Caption = Me.ConnectionInfo?.tbConnections?.Session?.DataLayer?.Connection?.Hole_Text_ConnAnzeige("keine Verbindung")
    End Sub

    ''' <summary>
    ''' The other buttons get their enabled state from the HasValidCurrentRow rule set when they are
    ''' created; only ACCESS also depends on the connection type.
    ''' </summary>
    Private Sub EnablenButtons()
        Dim Dr = Me.DrFocused
        Dim IsMdb As Boolean = False
        If Dr IsNot Nothing Then
            IsMdb = FktConnections.IsAccessConnection(Dr.ConnectionString)
        End If

        ' BtnAccess is Nothing until InitViewAndEditors has run.
        If Me.BtnAccess IsNot Nothing Then
            Me.BtnAccess.Enabled = IsMdb
        End If

    End Sub
#End Region

End Class
End Namespace
