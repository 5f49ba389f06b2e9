' A WinForms list control that shows the rows of one persistent type in a DevExpress grid, backed
' by an XPO collection, and can limit those rows to the current row of a master control. Startup
' runs in stages driven by the base class's runtime events. After initialization it hooks
' info-label refreshes, when the handle is first created it builds columns and navbar buttons, and
' on first load it gets and binds the collection and adds sort controls. The collection comes from
' a GettingDataSource handler or is built from a session supplied by NeedSessionForType or the
' global fallback. All master filtering goes through DoSetMasterFilterToDataSource, which keeps
' the last applied key in MasterValueAlt so that repeated calls with the same key change nothing.
Imports DevExpress.Xpo
Imports DorraLor.Interfaces
Imports DorraLor.Components
Imports DorraLor.En
Imports DevExpress.Xpo.DB
Imports DorraLor.Helpers
Imports DorraLor.Attr.Daten
Imports System.ComponentModel
Imports DorraLor.Dx.Components
Imports DevExpress.XtraGrid.Views.Base
Imports DorraLor.Xpo.Helpers
Imports DorraLor.Extensions
Imports DorraLor.Xpo
Imports DevExpress.Xpo.Metadata
Imports DorraLor.Dx.Controls.Grid.Helpers
Imports DevExpress.XtraEditors
Imports DevExpress.Data.Filtering

Namespace Dx.Controls
	''' <summary>
	''' Grid list over one row type, with navbar editing buttons and optional master-detail
	''' filtering; design-time support comes from ucListBaseDesigner.
	''' </summary>
	<System.ComponentModel.Designer(GetType(ucListBaseDesigner))> _
	Public Class ucListBase
		Inherits ControlWithEditableRow

		Public Sub New()
			InitializeComponent()
		End Sub

		Private Sub ucListBase_InitializedRuntime(Sender As Object, e As EventArgs) Handles Me.InitializedRuntime
			' Subscribed before the designer check so that changes to MasterFilterMode or
			' MasterKeyFieldname refresh the info label both in the designer and at runtime.
			AddHandler ChangedIntern, AddressOf MeChangedIntern
            ' In the designer the label is filled and nothing else runs, so no session lookup or
            ' data access happens at design time.
            If Me.IsDesignerHosted Then DoRefreshInfoLabel() : Exit Sub
			If Not IsActiv Then Exit Sub
		End Sub

		Private Sub Me_HandleCreatingFirstRuntime(Sender As Object, e As EventArgs) Handles Me.HandleCreatingFirstRuntime
			' LblInfo only carries the configuration summary built by DoRefreshInfoLabel, so it is
			' taken out of the runtime layout.
			Me.Controls.Remove(LblInfo)
			' Applies any UserInfoText assigned before the handle existed, since its setter skips
			' the label until IsHandleCreatedFirstRuntime.
			DoSetLblUserInfoText()
			If Not IsActiv Then Exit Sub
			'ACHTUNG, das ist erst jetzt möglich, weil LabelColon erst jetzt gesetzt wird.
			Dim e1 As ControlWithEditableRow.SettingLayoutZusatzTextEventArgs = OnSettingLayoutZusatzText(Me.LayProv)
			' Handlers of OnSettingLayoutZusatzText may supply an extra text, which is handed to
			' LayProv's DoSetzeZusatzInAlleItems.
			Me.LayProv.DoSetzeZusatzInAlleItems(e1.ZusatzText)
			' Columns and navbar buttons are built only here, so InitNavInfo or flag changes made
			' after this point no longer alter the navbar.
			Me.InitView()
		End Sub

		''' <summary>
		''' Columns from the row type's column infos; navbar buttons to add, copy and delete rows as
		''' AllowAddRows, ModeCopy and AllowDeleleRows say, or the row type's TableInfoAttribute
		''' when UseTableInfoAttribute.
		''' </summary>
		Private Sub InitView()
			FktColumnInfoGridView.PopulateColumnsFromColumnInfosGridView(Me.View, Me.TypeColumnInfos)
			' When UseTableInfoAttribute is True, the attribute values overwrite whatever
			' AllowAddRows, AllowDeleleRows and ModeCopy held before, including designer values.
			If Me.UseTableInfoAttribute Then
				With Me.TypeColumnInfos.TableInfo.TableInfo
					Me.AllowAddRows = .AllowAddRows
					Me.AllowDeleleRows = .AllowDeleleRows
					Me.ModeCopy = .ModeCopy
				End With
			End If
			With Me.Navbar
				.Control = Me.View
				If Me.AllowAddRows Then ._Add_NavButtonAddNew()
				' Worked cases: None adds no copy button, CopyDeep adds only the deep-copy button,
				' Both adds both, and any other mode such as WithoutMasterKeycolumn adds only the
				' plain copy button.
				If Me.ModeCopy <> En.ModeCopy.None AndAlso Me.ModeCopy <> En.ModeCopy.CopyDeep Then ._Add_ActionButtonCopy()
				If Me.ModeCopy = En.ModeCopy.CopyDeep OrElse Me.ModeCopy = En.ModeCopy.Both Then ._Add_ActionButtonCopyDeepXpo()
				If Me.AllowDeleleRows Then ._Add_NavButtonDelete()
			End With
		End Sub

		Private Sub DoSetLblUserInfoText()
			Me.LblUserInfo.Text = Me.UserInfoText
			' In VB Nothing compares equal to an empty string, so both an unset and an empty text
			' hide the label.
			Me.LblUserInfo.Visible = Not Me.UserInfoText = ""
		End Sub

		Private Sub Me_LoadFirstRuntime(Sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime
			If Not IsActiv Then Exit Sub
			' A collection assigned before first load is kept; otherwise GetDataSource builds one,
			' and assigning it through the property resets MasterValueAlt and binds the grid.
			If Me.DataSource Is Nothing Then Me.DataSource = Me.GetDataSource
			Me.Grd.DataSource = Me.DataSource
			RefreshButtonItem.AddToBarmanager(Me.Navbar, Me.DataSource)

			Dim done As Boolean = False
			' Only the first column whose ColumnInfo carries an IsSortColumn attribute is used;
			' the loop exits after it, so any further sort columns are ignored.
			If AllowSortInfos Then

				For Each ci As ColumnInfo In Me.TypeColumnInfos.ColumnInfoLst
					Dim IsSortColumn As IsSortColumn = ci.AllAttributes.FindFirstOfT(Of Attr.Daten.IsSortColumn)
					If IsSortColumn Is Nothing Then Continue For
					' UseButtons adds up/down buttons for that field, with mouse moving controlled
					' by UseMouse; otherwise only the mouse-move helper is created, and its
					' instance is not stored here.
					If IsSortColumn.UseButtons Then
						Me.Navbar._Add_Buttons_UpDown_Nach_SortFeld(Me.View, ci.FieldName, 200, True, True, True, True, True, True, IsSortColumn.UseMouse)
					Else
						Dim View_SortAndRowsMoveViaMouseHelper As New ViewSortAndRowsMoveViaMouseHelper(Me.View, ci.FieldName, True)
					End If
					done = True
					Exit For
				Next

			End If
		End Sub

        Private Sub ucListBase_IsEditingChanged(sender As Object, e As EventArgs) Handles MyBase.IsEditingChanged
            If Me.IsEditing Then
            Else
                ' On leaving edit mode, an open grid row edit is discarded and the focused row is
                ' redrawn from its object, so no uncommitted cell values stay visible.
                If Me.View.IsEditing Then Me.View.CancelUpdateCurrentRow()
                Me.View.RefreshRow(Me.View.FocusedRowHandle)
            End If
        End Sub

        Private Sub MeChangedIntern(Sender As Object, e As DorraLor.Interfaces.ChangedInternEventArgs)
			DoRefreshInfoLabel()
		End Sub


		Private Sub View_FocusedRowObjectChanged(sender As Object, e As FocusedRowObjectChangedEventArgs) Handles View.FocusedRowObjectChanged
			' Writes MyBase.EditableRow directly rather than the overridden property, whose setter
			' would call FindRowAndGoto again for a row the grid has just focused.
			MyBase.EditableRow = CType(e.Row, XPBaseObject)
		End Sub

		Private Sub ucListBase_MasterRowChanged(sender As Object, e As RowChangedEventArgs) Handles Me.MasterRowChanged
			If Me.DataSource IsNot Nothing Then
				' The reload runs even when DoSetMasterFilterToDataSource changed nothing, for
				' example when the key is unchanged or the mode is None.
				Me.DoSetMasterFilterToDataSource(Me.DataSource)
				Me.DataSource.Reload()
			End If
		End Sub

		Private Sub ucListBase_VisibleFirstRuntimeBefore(ByVal Sender As Base.ucBaseDx, ByVal e As System.EventArgs) Handles Me.VisibleFirstRuntimeBefore
			' Applies the master filter once more just before the control first becomes visible.
			DoSetMasterFilterToDataSource(Me.DataSource)
		End Sub

		Private Sub _DataSource_CollectionChanged(sender As Object, e As DevExpress.Xpo.XPCollectionChangedEventArgs) Handles _DataSource.CollectionChanged
			Select Case e.CollectionChangedType
				Case DevExpress.Xpo.XPCollectionChangedType.AfterAdd
					' Only AfterAdd is handled, so each object added to the bound collection gets
					' its master reference filled in.
					DoSetMasterValue(CType(e.ChangedObject, XPBaseObject))
			End Select
		End Sub

		Private Sub DoSetMasterValue(ByVal Row As XPBaseObject)
			' The master object itself, not its key value, is written into the MasterKeyFieldname
			' member; nothing is set when that name is empty or the current master row is not an
			' RsXPObject.
			If Not Me.MasterKeyFieldname = "" Then
				Dim RsObj As DorraLor.Xpo.RsXPObject = TryCast(CurrentMasterRow, DorraLor.Xpo.RsXPObject)
				If RsObj IsNot Nothing Then
					Dim Parentvalue As Object = RsObj.GetKeyFieldValue
					Row.SetMemberValue(MasterKeyFieldname, RsObj)
				End If
			End If
		End Sub

		Public Function GetDataSourceForType() As XPBaseCollection
			Dim e As New Xpo.GlobalEvents.NeedSessionForTypeEventArgs(RowType)
			' NeedSessionForType is Shared, so a handler added once receives requests from every
			' ucListBase, with the requesting control as sender.
			RaiseEvent NeedSessionForType(Me, e)
			If e.Session Is Nothing Then
				Dim e1 As Xpo.GlobalEvents.NeedSessionForTypeEventArgs = Xpo.GlobalEvents.OnNeedSessionForType(Me, RowType)
				e.Session = e1.Session
			End If
			' Reached only when both the shared event and GlobalEvents.OnNeedSessionForType leave
			' Session empty.
			If e.Session Is Nothing Then Throw New Exception(String.Format("Der Event 'DorraLor.Xpo.GlobalEvents.OnNeedSessionForType' gibt keine Session zurück für Type={0} in ucListBaseOfT.", RowType))

			Dim oClassInfo As XPClassInfo = e.Session.GetClassInfo(Me.RowType)
			' CriteriaOperatorImmer becomes the base criteria here; DoSetMasterFilterToDataSource
			' later combines it with the master condition.
			Dim XPCollection As XPBaseCollection = New XPCollection(e.Session, oClassInfo)
			If Not CriteriaOperatorImmer Is Nothing Then
				XPCollection.Criteria = CriteriaOperatorImmer
			End If
			' With the default True, removing a row from the collection also deletes the object.
			XPCollection.DeleteObjectOnRemove = DeleteObjectOnRemove

			Dim SortOrder As ColumnInfo_SortOrder_Helper = ColumnInfo_SortOrder_Helper.FindSortOrderAttribute(RowType)
			' Only a sort order targeting Database becomes collection sorting; Aufsteigend maps to
			' Ascending, and every other value maps to Descending.
			If SortOrder IsNot Nothing AndAlso SortOrder.SortOrder.SortTargetMode = En.SortTargetMode.Database Then
				Dim Dir As SortingDirection = If(SortOrder.SortOrder.SortOrder = En.Dx.ColumnSortOrder.Aufsteigend, SortingDirection.Ascending, SortingDirection.Descending)
				XPCollection.Sorting.Add(SortOrder.ColumnInfo.FieldName, Dir)
			End If

			'ACHTUNG, der Event 'OnDataSourceCreated' ist wichtig, damit solche IniValues wie 'XpUser', etc laufen.
			OnDataSourceCreated(New DataSourceCreatedEventArgs(XPCollection))

			' The reload helper is created over the new collection, but this method does not keep
			' a reference to it.
			Dim helper As XpCollectionReloadHelper = New XpCollectionReloadHelper(XPCollection)

			Return XPCollection
		End Function

		Public Overridable Function GetDataSource() As XPBaseCollection
			Dim e As New GettingDataSourceEventArgs()
			RaiseEvent GettingDataSource(Me, e)
			' A supplied collection skips GetDataSourceForType, so it gets no session lookup, base
			' criteria, sorting or DataSourceCreated event from this control.
			If e.DataSource Is Nothing Then
				e.DataSource = Me.GetDataSourceForType
			Else
				'Ist schon passiert
			End If
			' The master filter is applied to supplied and built collections alike whenever a
			' master row type is configured.
			If Me.MasterRowType IsNot Nothing Then
				Me.DoSetMasterFilterToDataSource(e.DataSource)
			End If
			Return e.DataSource
		End Function

		Public Class GettingDataSourceEventArgs
			Inherits EventArgs

			''' <summary>
			''' Liefert DataSource, wenn null, so wird die DataSource automatisch erzeugt.
			''' </summary>
			''' <returns></returns>
			Public Property DataSource As XPBaseCollection

		End Class

		Public Event GettingDataSource As EventHandler(Of GettingDataSourceEventArgs)

        ''' <summary>
        ''' Carries the collection, master row, its key and the mode as they were when the filter
        ''' step ran.
        ''' </summary>
        Public Class MasterRowFilterSettedEventArgs
            Inherits EventArgs

            Public ReadOnly Property DataSource As XPBaseCollection
            Public ReadOnly Property MasterRow As XPBaseObject
            Public ReadOnly Property MasterValue As Object
            Public ReadOnly Property MasterFilterMode As MasterFilterModeEnum

            Friend Sub New(DataSource As XPBaseCollection, MasterRow As XPBaseObject, MasterValue As Object, MasterFilterMode As MasterFilterModeEnum)
                Me.DataSource = DataSource
                Me.MasterRow = MasterRow
                Me.MasterValue = MasterValue
                Me.MasterFilterMode = MasterFilterMode
            End Sub

        End Class

        Public Class MasterRowFilterSettingEventArgs
            Inherits MasterRowFilterSettedEventArgs

            ''' <summary>
            ''' A MasterRowFilterSetting handler sets this to True when it has filtered the
            ''' collection itself; the built-in Criteria and Filter logic is then skipped.
            ''' </summary>
            Public Property Handled As Boolean

            Friend Sub New(DataSource As XPBaseCollection, MasterRow As XPBaseObject, MasterValue As Object, MasterFilterMode As MasterFilterModeEnum)
                MyBase.New(DataSource, MasterRow, MasterValue, MasterFilterMode)
                Handled = False
            End Sub

        End Class

        Public Event MasterRowFilterSetting As EventHandler(Of MasterRowFilterSettingEventArgs)

        Public Event MasterRowFilterSetted As EventHandler(Of MasterRowFilterSettedEventArgs)

		Public Sub DoSetMasterFilterToDataSource(ByVal DataSource As XPBaseCollection)
			If Not IsActiv Then Exit Sub
			If Me.MasterFilterMode = MasterFilterModeEnum.None Then Exit Sub
			' MasterRow is Nothing when no master control is attached or it returns no row, and
			' the key is then Nothing as well.
			Dim MasterRow As XPBaseObject = CType(Me.ControlWithMasterRow?.GetRow(), XPBaseObject)
			Dim _MasterValue As Object = If(MasterRow Is Nothing, Nothing, MasterRow.GetKeyFieldValue)

			Dim MasterRowFilterSettingEventArgs As New MasterRowFilterSettingEventArgs(DataSource, MasterRow, _MasterValue, Me.MasterFilterMode)
            RaiseEvent MasterRowFilterSetting(Me, MasterRowFilterSettingEventArgs)
            If Not MasterRowFilterSettingEventArgs.Handled Then

                Select Case Me.MasterFilterMode
                    Case MasterFilterModeEnum.Event
                        ' Event mode has no built-in filter, so an unhandled Setting event is
                        ' treated as a configuration error.
                        Throw New Exception(String.Format("Der Event 'MasterRowFilterSetting' muss Handle=True geben, wenn 'MasterRowType<>Nothing' in {0}", Me.GetType.Name))
                    Case MasterFilterModeEnum.Criteria
                        ' Example: with MasterKeyFieldname "ParentId" and key 7, the criteria
                        ' becomes ParentId = 7 combined with CriteriaOperatorImmer and the
                        ' collection reloads, while a second call with key 7 does nothing.
                        ' Equals(Nothing, Nothing) is True, so a missing master row on a fresh
                        ' MasterValueAlt leaves the criteria as it was.
                        If Not Equals(Me.MasterValueAlt, MasterRowFilterSettingEventArgs.MasterValue) Then
                            Dim Op As BinaryOperator = New BinaryOperator(Me.MasterKeyFieldname, MasterRowFilterSettingEventArgs.MasterValue, BinaryOperatorType.Equal)
                            DataSource.Criteria = Me.CriteriaOperatorImmer.Combine({Op})
                            DataSource.Reload()
                            Me.MasterValueAlt = MasterRowFilterSettingEventArgs.MasterValue
                        End If
                    Case MasterFilterModeEnum.Filter
                        If Not Equals(Me.MasterValueAlt, MasterRowFilterSettingEventArgs.MasterValue) Then
                            Dim Op As BinaryOperator = New BinaryOperator(Me.MasterKeyFieldname, MasterRowFilterSettingEventArgs.MasterValue, BinaryOperatorType.Equal)
                            ' Filter mode sets XPO's client-side Filter over the loaded objects
                            ' and does not reload, unlike Criteria mode, which changes the query
                            ' itself.
                            DataSource.Filter = Me.CriteriaOperatorImmer.Combine({Op})
                            Me.MasterValueAlt = MasterRowFilterSettingEventArgs.MasterValue
                        End If
                End Select
            End If

            Dim evsetted As New MasterRowFilterSettedEventArgs(DataSource, MasterRow, _MasterValue, Me.MasterFilterMode)
            ' Raised on every call that gets past the active and None checks, including when the
            ' key was unchanged or a handler handled the Setting event.
            RaiseEvent MasterRowFilterSetted(Me, evsetted)
        End Sub

        Private Sub DoRefreshInfoLabel()
			Dim s As String = $"RowTypeName = '{Me.RowTypeName}'"
			' Master lines appear only when MasterRowTypeName is set, and the key field line
			' appears only when the mode is not None.
			If Not Me.MasterRowTypeName = "" Then
				s.ThRef($"MasterRowTypeName = '{Me.MasterRowTypeName}'")
				s.ThRef($"MasterFilterMode = '{Me.MasterFilterMode.ToString()}'")
				If Not Me.MasterFilterMode = MasterFilterModeEnum.None Then
					s.ThRef($"MasterKeyFieldname = '{Me.MasterKeyFieldname}'")
				End If
			End If
			Me.LblInfo.Text = s
			' Repaints the label at once, so designer edits show up immediately.
			Me.LblInfo.Refresh()
		End Sub

		Public Sub InitNavInfo(ByVal AllowAddRows As Boolean, ByVal ModeCopy As En.ModeCopy, ByVal AllowDeleleRows As Boolean, ByVal AllowSortInfos As Boolean)
			' Turns off UseTableInfoAttribute so InitView keeps these values; call it before the
			' handle is first created, because InitView reads the flags only then and
			' AllowSortInfos is read at first load.
			Me.UseTableInfoAttribute = False
			Me.AllowAddRows = AllowAddRows
			Me.ModeCopy = ModeCopy
			Me.AllowDeleleRows = AllowDeleleRows
			Me.AllowSortInfos = AllowSortInfos
		End Sub

        Public Class DataSourceCreatedEventArgs
            Inherits EventArgs

            Public ReadOnly Property DataSource As XPBaseCollection

            Friend Sub New(DataSource As XPBaseCollection)
                Me.DataSource = DataSource
            End Sub

        End Class

        Public Event DataSourceCreated As EventHandler(Of DataSourceCreatedEventArgs)

        Private Sub OnDataSourceCreated(e As DataSourceCreatedEventArgs)
            RaiseEvent DataSourceCreated(Me, e)
        End Sub

        Public Overrides Function ToString() As String
            Return String.Format("{0} - {1}", MyBase.Name, MyBase.ToString())
        End Function

#Region "Property's"

        Public Property CriteriaOperatorImmer As DevExpress.Data.Filtering.CriteriaOperator = Nothing

        ''' <summary>
        ''' Event leaves filtering to MasterRowFilterSetting handlers, Criteria filters in the query
        ''' and reloads, None turns master filtering off, and Filter filters the objects already
        ''' loaded.
        ''' </summary>
        Public Enum MasterFilterModeEnum
            [Event]
            Criteria
            None
			Filter
		End Enum

        Private _MasterFilterMode As MasterFilterModeEnum = MasterFilterModeEnum.None

		<Category("DorraLor"), DefaultValue(MasterFilterModeEnum.None)>
		<Description("der Filtermode, nach dem die Detaildaten geelesen werden, bei None wird kein Masterobjekt gesucht")>
		Property MasterFilterMode As MasterFilterModeEnum
            Get
                Return _MasterFilterMode
            End Get
            Set(ByVal value As MasterFilterModeEnum)
                ' Assigning the same value raises no ChangedIntern, so the info label refreshes
                ' only on real changes.
                If _MasterFilterMode = value Then Exit Property
                _MasterFilterMode = value
                OnChangedIntern("MasterFilterMode")
            End Set
        End Property

        Private _MasterParentKeyFieldname As String = ""

        <Category("DorraLor"), DefaultValue("")>
		<Description("der 'ParentKeyFieldname'")>
		Property MasterKeyFieldname As String
            Get
                Return _MasterParentKeyFieldname
            End Get
            Set(ByVal value As String)
                ' Same rule as MasterFilterMode: only a real change raises ChangedIntern.
                If _MasterParentKeyFieldname = value Then Exit Property
                _MasterParentKeyFieldname = value
                OnChangedIntern("MasterKeyFieldname")
            End Set
        End Property

        ''' <summary>
        ''' gibt an, ob beim Entfernen der Row aus XpCollection auf in Database gelöscht wird
        ''' </summary>
        ''' <returns></returns>
        <DefaultValue(True)>
        <Category("DorraLor")>
        <Description("gibt an, ob beim Entfernen der Row aus XpCollection auf in Database gelöscht wird")>
        Public Property DeleteObjectOnRemove As Boolean = True

        ''' <summary>
        ''' gibt an, welche Copy-Bttons in der Navbar erzeugt werden
        ''' </summary>
        ''' <returns></returns>
        <DefaultValue(En.ModeCopy.WithoutMasterKeycolumn)>
        <Category("DorraLor")>
        <Description("gibt an, welche Copy-Bttons in der Navbar erzeugt werden")>
        Public Property ModeCopy As En.ModeCopy = En.ModeCopy.WithoutMasterKeycolumn

        ''' <summary>
        ''' gibt an, der Add-Button in der Navbar erzeugt werden
        ''' </summary>
        ''' <returns></returns>
        <DefaultValue(True)>
        <Category("DorraLor")>
        <Description("gibt an, der Add-Button in der Navbar erzeugt werden")>
        Public Property AllowAddRows As Boolean = True

		''' <summary>
		''' gibt an, die Sort-Buttons (mit MouseMove) in der Navbar erzeugt werden, wenn es ein IsSortColumn-Attribut gibt
		''' </summary>
		''' <returns></returns>
		<DefaultValue(True)>
		<Category("DorraLor")>
		<Description("gibt an, die Sort-Buttons (mit MouseMove) in der Navbar erzeugt werden, wenn es ein IsSortColumn-Attribut gibt")>
		Public Property AllowSortInfos As Boolean = True

		''' <summary>
		''' gibt an, der Delete-Button in der Navbar erzeugt werden
		''' </summary>
		''' <returns></returns>
		<DefaultValue(True)>
		<Category("DorraLor")>
		<Description("gibt an, der Delete-Button in der Navbar erzeugt werden")>
		Public Property AllowDeleleRows As Boolean = True

        ''' <summary>
        ''' gibt an, ob 'TableInfoAttribute' für 'AllowAddRows' und 'AllowDeleleRows' genutzt werden sollen 
        ''' </summary>
        ''' <returns></returns>
        <DefaultValue(True)>
        <Category("DorraLor")>
        <Description("gibt an, ob 'TableInfoAttribute' für 'AllowAddRows' und 'AllowDeleleRows' genutzt werden sollen")>
        Public Property UseTableInfoAttribute As Boolean = True

		Private _UserInfoText As String
		<DefaultValue("")>
		<Description("gibt einen Nutzer-Text (als Überschrift oder Hilfe)")>
		<Category("DorraLor")>
		<Editor("System.ComponentModel.Design.MultilineStringEditor, System.Design, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", GetType(System.Drawing.Design.UITypeEditor))>
		Public Property UserInfoText As String
			Get
				Return _UserInfoText
			End Get
			Set(value As String)
				_UserInfoText = value
				' Before the handle exists only the field is stored, and
				' HandleCreatingFirstRuntime copies it to the label later.
				If IsHandleCreatedFirstRuntime Then DoSetLblUserInfoText()
			End Set
		End Property

		<Browsable(False)>
		<DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
		Public Overrides Property EditableRow As XPBaseObject
			Get
				Return MyBase.EditableRow
			End Get
			Set(ByVal value As XPBaseObject)
				' An identical instance exits early; otherwise grid focus moves to the row, so
				' code can select a row by setting this property.
				If MyBase.EditableRow Is value Then Exit Property
				MyBase.EditableRow = value
				Me.View.FindRowAndGoto(value)
			End Set
		End Property

		''' <summary>
		''' Holds the master key last applied by DoSetMasterFilterToDataSource. It belongs to the
		''' control, not to a collection, so assigning a different DataSource clears it.
		''' </summary>
		Private MasterValueAlt As Object = Nothing

        <Browsable(False)>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Overridable Property DataSource As XPBaseCollection
            Get
                Return _DataSource
            End Get
            Set(value As XPBaseCollection)
                ' A different collection starts with no remembered key, so the next filter call
                ' with a non-Nothing key always applies it.
                If value IsNot _DataSource Then Me.MasterValueAlt = Nothing
                _DataSource = value
                If Not Me.MasterRowType Is Nothing Then
                    DoSetMasterFilterToDataSource(Me._DataSource)
                End If
                Me.Grd.DataSource = Me._DataSource
            End Set
        End Property
        ''' <summary>
        ''' WithEvents lets _DataSource_CollectionChanged follow whichever collection is assigned;
        ''' setting this public field directly skips the master filter and grid binding done in the
        ''' DataSource setter.
        ''' </summary>
        Public WithEvents _DataSource As XPBaseCollection

#End Region

#Region "global"

        Public Shared Event NeedSessionForType(Sender As Object, e As Xpo.GlobalEvents.NeedSessionForTypeEventArgs)

#End Region

    End Class

End Namespace
