' Shows any bindable data source in a modal DevExpress grid dialog, with a column list, a property
' grid and an info text. Everything is driven by the DataSource setter. It binds the grid to the
' data, or to the data returned by an IGetDataSource. It then builds the column list from the
' grid's bound source, and the info text from both the columns and the original object. The info
' text is built by a chain of type checks. Each check appends its details by reference and stops
' the chain once one applies.
Imports DorraLor.Extensions

Namespace Dx.Forms
''' <summary>
''' Form um beliebige Datenquellen anzuzeigen.
''' 1. DataView
''' 2. DataTable
''' 3. XPBaseCollection
''' 4. IGetDataSource
''' </summary>
Public Class fShowDataEndUser

#Region "---Class-Definition---"

    Public Class ColumnObjektLst : Inherits List(Of ColumnObjekt)

    End Class

    ''' <summary>
    ''' One entry in the column list box, wrapping the PropertyDescriptor of a single data column.
    ''' </summary>
    Public Class ColumnObjekt

        Public Sub New(ByVal Value As System.ComponentModel.PropertyDescriptor)
            Me.Value = Value
        End Sub

        ''' <summary>
        ''' The ExpandableObjectConverter lets the property grid expand the descriptor into its
        ''' members when the column is selected.
        ''' </summary>
        <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
        Public Property Value As System.ComponentModel.PropertyDescriptor

        Public Overrides Function ToString() As String
            ' Gives the list box text, e.g. a String property "Name" shows as "Name  (String)".
            Return $"{Value.Name}  ({Value.PropertyType.Name})"
        End Function

    End Class

#End Region

    Private _DataColumns As ColumnObjektLst

    Private Sub fMain_HandleCreatedFirstRuntime(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Me.HandleCreatedFirstRuntime

    End Sub

    Private Sub lbSpalten_SelectedValueChanged(sender As Object, e As EventArgs) Handles lbSpalten.SelectedValueChanged

        ' Shows the selected ColumnObjekt in the property grid, so its Value descriptor can be
        ' inspected.
        PropertyGrid1.SelectedObject = lbSpalten.SelectedItem

    End Sub

    Public Shared Sub DoShowDataSource(ByVal Owner As System.Windows.Forms.IWin32Window,
                                       ByVal DataSource As Object)

        ' The form is shown modally and disposed by Using once the dialog closes.
        Using fm = New fShowDataEndUser With {.DataSource = DataSource}
            fm.ShowDialog(Owner)
        End Using

    End Sub

    Private Function DoGetDataColumns() As ColumnObjektLst

        Dim lstDef = New ColumnObjektLst
        ' Reads the item properties of the grid's bound source, not of the raw DataSource. It must
        ' therefore run after the grid has been bound.
        For Each Prop As System.ComponentModel.PropertyDescriptor In ListBindingHelper.GetListItemProperties(DataSourceLst)
            lstDef.Add(New ColumnObjekt(Prop))
        Next
        Return lstDef

    End Function

    Private Sub DoBuildInfoText()

        'Daten-Info anzeigen
        Dim s As String = "keine Daten"
        If Not Me.DataSource Is Nothing Then
            Dim lst As IList = TryCast(System.Windows.Forms.ListBindingHelper.GetList(Me.DataSource), IList)
            s = String.Format("Objekttyp = '{0}', Columns={1}",
                              Me.DataSource.GetType.Name, Me.DataColumns.Count)
            If Not lst Is Nothing Then
                Dim Ty = FktIList.GetListType(lst)
                If Not Ty Is Nothing Then  'Check ist hier notwendig, 18.08.07
                    ExtensionsString.ThRef(s, Ty.Name, ", ")
                End If
                s &= String.Format(", Rows={0}", lst.Count)
            End If

            ' Select Case True evaluates the checks in order and stops at the first that returns
            ' True. Only the first matching type appends its details; the case bodies are
            ' intentionally empty.
            Select Case True
                Case DoCheckDataView(s)
                Case DoCheckDataTable(s)
                Case DoCheckXPBaseCollection(s)
                Case DoCheckXPQuery(s)
                Case DoCheckResultTableBase(s)
                Case DoCheckIGetDataSource(s)
            End Select

        End If
        Me.MemoInfos.Text = s

    End Sub

    Private Function DoCheckDataView(ByRef Text As String) As Boolean

        Dim Obj As DataView = TryCast(Me.DataSource, DataView)
        If Obj IsNot Nothing Then
            ExtensionsString.ThRef(Text,
                                   ExtensionsGetTexts.GetInfoText(Obj),
                                   vbNewLine)
        End If
        Return Obj IsNot Nothing

    End Function

    Private Function DoCheckDataTable(ByRef Text As String) As Boolean

        Dim Obj As DataTable = TryCast(Me.DataSource, DataTable)
        If Obj IsNot Nothing Then
            ExtensionsString.ThRef(Text,
                                   ExtensionsGetTexts.GetInfoText(Obj),
                                   vbNewLine)
        End If
        Return Obj IsNot Nothing

    End Function

    Private Function DoCheckXPBaseCollection(ByRef Text As String) As Boolean

        ' Detects the collection by reflection: any type with a public parameterless
        ' GetObjectClassInfo method qualifies.
        Dim Method As System.Reflection.MethodInfo = Me.DataSource?.GetType()?.GetMethod("GetObjectClassInfo")
        If Method IsNot Nothing Then
            Dim OC = Method.Invoke(Me.DataSource, Nothing)
            Dim P = OC.GetType.GetProperty("TableName")
            Dim sTabName As String = P.GetValue(OC)
            P = OC.GetType.GetProperty("FullName")
            Dim sFullName As String = P.GetValue(OC)
            Dim s As String = String.Format("Tablename='{0}", sTabName)
            ' FullName is added only when it differs from the table name, to avoid repeating the
            ' same text.
            If sFullName <> sTabName Then ExtensionsString.ThRef(s, $"FullName='{sFullName}", ", ")
            ExtensionsString.ThRef(Text, s, vbNewLine)

            ' The connection text is optional; the collection counts as matched whatever
            ' DoCheckSession finds.
            Call DoCheckSession(Text)
            Return True
        Else
            Return False
        End If

    End Function

    Private Function DoCheckXPQuery(ByRef Text As String) As Boolean

        Dim ty As Type = Me.DataSource?.GetType()
        ' The name test is case-insensitive and a prefix match, so generic type names such as
        ' "XPQuery`1" match too.
        If ty.Name.StartsWith("XPQuery", StringComparison.OrdinalIgnoreCase) Then
            ' ObjectClassInfo is read as a non-public instance property. If it is absent, the
            ' source falls through to the next check.
            Dim P As Reflection.PropertyInfo = ty.GetProperty("ObjectClassInfo",
                                                              Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If Not P Is Nothing Then
                Dim OC = P.GetValue(Me.DataSource)
                P = OC.GetType.GetProperty("TableName")
                Dim sTabName = P.GetValue(OC)
                ' The table name is appended directly in parentheses, with no line break before
                ' it.
                Text &= $" ({sTabName})"
                Call DoCheckSession(Text)
                Return True
            End If
        End If
        Return False

    End Function

    Private Function DoCheckResultTableBase(ByRef Text As String) As Boolean

        Dim Obj As DevExpress.DataAccess.Native.Sql.ResultTableBase = TryCast(Me.DataSource, DevExpress.DataAccess.Native.Sql.ResultTableBase)
        ExtensionsString.ThRef(Text, FktInfoTexts.GetInfoTextResultTableBase(Obj, True), vbNewLine)
        ' Returns True only for a ResultTableBase, so other sources go on to the IGetDataSource
        ' check.
        Return Obj IsNot Nothing

    End Function

    Private Function DoCheckIGetDataSource(ByRef Text As String) As Boolean

        Dim Obj As Interfaces.IGetDataSource = TryCast(Me.DataSource, Interfaces.IGetDataSource)
        If Obj IsNot Nothing Then
            ExtensionsString.ThRef(Text, Obj.GetInfo(), vbNewLine)
        End If
        Return Obj IsNot Nothing

    End Function

    Private Function DoCheckSession(ByRef Text As String) As Boolean

        ' Follows the chain DataSource.Session.DataLayer.Connection by property name.
        Dim Session As Object = FktObject.GetObjectFromPropertyName(Me.DataSource, "Session")
        Dim DataLayer As Object = FktObject.GetObjectFromPropertyName(Session, "DataLayer")
        Dim Conn As System.Data.IDbConnection = FktObject.GetObjectFromPropertyName(Of System.Data.IDbConnection)(DataLayer, "Connection")
        ' Returns True only when a connection object was reached at the end of that chain.
        If Not Conn Is Nothing Then
            Dim ss As String = $"Connection = {Conn.Hole_Text_ConnAnzeige("keine Verbindung")}"
            ExtensionsString.ThRef(Text, ss, vbNewLine)
            Return True
        End If

        Return False

    End Function

    Public ReadOnly Property DataSourceLst As Object
        Get
            ' Returns the grid view's data source. For an IGetDataSource this is the unwrapped
            ' data, not the object passed in.
            Return Me.GVDaten.DataSource
        End Get
    End Property

    Private _DataSource As Object
    Public Property DataSource As Object
        Get
            Return _DataSource
        End Get
        Set(value As Object)
            _DataSource = value

            ' Auto width is turned off and old columns are cleared, so the new source gets fresh
            ' columns.
            Me.GVDaten.OptionsView.ColumnAutoWidth = False
            GVDaten.Columns.Clear()

            Dim Obj As Interfaces.IGetDataSource
            Obj = TryCast(value, Interfaces.IGetDataSource)
            'test08.03.06
            If Obj Is Nothing Then
                Me.GrdDaten.DataSource = value
                Me.GVDaten.ViewCaption = ListBindingHelper.GetListName(DataSource, Nothing)
            Else
                ' An IGetDataSource is not bound itself; the grid shows what its GetDataSource
                ' returns.
                Me.GrdDaten.DataSource = Obj.GetDataSource
            End If

            ' Overrides the caption set above, so the caption always comes from what the grid
            ' actually shows.
            Me.GVDaten.ViewCaption = ListBindingHelper.GetListName(Me.GrdDaten.DataSource, Nothing)

            Me.DataColumns = DoGetDataColumns()

            ' Forces every grid column visible after binding.
            For Each col As DevExpress.XtraGrid.Columns.GridColumn In GVDaten.Columns
                col.Visible = True
            Next

            DoBuildInfoText()

            ' The object property grid shows the original value, not the unwrapped data.
            PgObjekt.SelectedObject = _DataSource

        End Set
    End Property

    Public Property DataColumns As ColumnObjektLst
        Get
            ' The column list is stored only in the list box binding; the private setter limits
            ' changes to this form.
            Return lbSpalten.DataSource
        End Get
        Private Set(value As ColumnObjektLst)
            lbSpalten.DataSource = value
        End Set
    End Property

End Class

End Namespace
