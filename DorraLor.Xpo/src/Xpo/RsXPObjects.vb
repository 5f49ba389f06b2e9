Imports DorraLor.En
Imports DorraLor.En.Dx
Imports DorraLor.Extensions
Imports System.ComponentModel.DataAnnotations
Imports DevExpress.Xpo
Imports DevExpress.Xpo.DB
Imports DevExpress.Data.Filtering
Imports System.ComponentModel

Imports RS = DorraLor
Imports System.Runtime.CompilerServices
Imports DorraLor.Interfaces

Namespace Xpo
''' <summary>
''' NonPersistent on the class means XPO maps no table for it. Its persistent members are stored in
''' the tables of the concrete descendants.
''' </summary>
<NonPersistent()>
Public MustInherit Class RsXPObject
	Inherits XPBaseObject
	Implements ISaveableObject
	Implements IValidatableObject
	Implements IDataErrorInfo

	Protected Sub New()
	End Sub

	Protected Sub New(ByVal session As Session)
		' Binds the object to the given session, so loads, saves and GetCollection calls below run
		' against that session.
		MyBase.New(session) 'ist ganz wichtig !
	End Sub

	Protected Sub New(ByVal session As Session, ByVal classInfo As DevExpress.Xpo.Metadata.XPClassInfo)
		MyBase.New(session, classInfo)
	End Sub

	Public Overrides Function ToString() As String
		Return Me.GetType.Name
	End Function

	Protected Overrides Sub OnSaving()
		' Validate is called with no context. The base version returns nothing, so only an
		' override can block the save; one or more results aborts the save before the base
		' OnSaving runs and before Saving is raised.
		If NeedValidationOnSaving Then
			Dim Results = Me.Validate(Nothing)
			If Results.Count > 0 Then
				Dim x As New ValidationException(Results.GetAllErrorMessages(False), Nothing, Me)
				' Adds the key "DoNotShowDetail" with a Nothing value to the exception's Data, so
				' whatever catches the exception can test for that key.
				x.Data.Add("DoNotShowDetail", Nothing)
				Throw x
			End If
		End If
		MyBase.OnSaving()
		' Saving is raised only after XPO's own OnSaving has run, and only when validation passed.
		FireOnSave(True, False)
	End Sub

	Protected Overrides Sub OnSaved()
		MyBase.OnSaved()
		' Saved handlers run before the tracking below is cleared, so they can still read
		' ChangedFields and LastChangedField.
		FireOnSave(False, False)
		Me.ChangedFields.Clear()
		_LastChangedField = ""
	End Sub

	Protected Overrides Sub OnDeleting()
		MyBase.OnDeleting()
		' Deletion raises the same Saving event with IsDelete True, but no validation is run
		' first.
		FireOnSave(True, True)
	End Sub

	Protected Overrides Sub OnDeleted()
		MyBase.OnDeleted()
		' Unlike OnSaved, deletion leaves ChangedFields and LastChangedField as they were.
		FireOnSave(False, True)

	End Sub

	Public Overridable Sub DoEndEdit() ' habe diese Plage wegen Xpo.CustomWindow article "Status" durchstudiert, aber Idee doch verworfen
		MyBase.EndEdit()
	End Sub

	''' <summary>
	''' Changes are recorded only while the object is not loading from the database, so fetched
	''' values never mark it changed. The base call still runs in every case, so XPO notifications
	''' are not suppressed.
	''' </summary>
	Protected Overrides Sub OnChanged(ByVal propertyName As String, ByVal oldValue As Object, ByVal newValue As Object)
		If Not MyBase.IsLoading Then
			If propertyName <> "" Then ' ist der Fall, wenn XPCollection ein neues Element hat
				_LastChangedField = propertyName
				If Not ChangedFields.Contains(propertyName) Then ChangedFields.Add(propertyName)
			End If
		End If

		MyBase.OnChanged(propertyName, oldValue, newValue)
	End Sub

	''' <summary>
	''' Builds the type name plus key name and value, e.g. a class Customer with key Id = 5 gives
	''' "Customer (Id=5)". A Nothing key value gives "Customer (Id=)".
	''' </summary>
	Public Overridable Function GetInfo() As String
		Dim KeyProp = Me.ClassInfo.KeyProperty
		Dim KeyValue = KeyProp.GetValue(Me)?.ToString

		Dim KeyStr = KeyProp.Name & "=" & KeyValue
		Return String.Format("{0} ({1})", Me.GetType().Name, KeyStr)
	End Function

	''' <summary>
	''' The default True means removing an item from the returned collection also deletes that
	''' object.
	''' </summary>
	Public Function GetCollection(Of T As XPBaseObject)(ByVal propertyName As String) As XPCollection(Of T)
		Return GetCollection(Of T)(propertyName, True)
	End Function

	''' <summary>
	''' Every collection fetched through this method is announced on the shared GetCollectionDone
	''' event. A direct call to the base GetCollection is not announced.
	''' </summary>
	Public Function GetCollection(Of T As XPBaseObject)(ByVal propertyName As String, DeleteObjectOnRemove As Boolean) As XPCollection(Of T)
		Dim Collection = MyBase.GetCollection(Of T)(propertyName)
		Collection.DeleteObjectOnRemove = DeleteObjectOnRemove
		RaiseEvent GetCollectionDone(Me, New GetCollectionDoneEventArgs(Collection))
		Return Collection
	End Function

#Region "NonPersistant-Validation"

#Region "Eigenschaften"
	'für CVE.UpdateData wird die collection automatisch erzeugt, wenn es sich um eine verschachtelte Klasse handelt
	'Dort wird auch automatisch validiert, daher kann bool iValidatable vorausgewähkt bleiben
	'ABER FÜR CVE.UpdateNonPersistantProperties wird das benötigt
	'und kann hier ausgeschaltet werden um manuell aufzurufen einvoke(me)

	<RS.Attr.Daten.GridColumnInfoAttribute(create:=False)>
	<RS.Attr.Daten.EditorInfoAttribute(create:=False)>
	<NonPersistent()>
	Public Property ValidationResultLst As List(Of ValidationResult) = New List(Of ValidationResult)
	''' <summary>
	''' When False, OnSaving skips Validate entirely and the object saves without checks.
	''' </summary>
	<RS.Attr.Daten.GridColumnInfoAttribute(create:=False)>
	<RS.Attr.Daten.EditorInfoAttribute(create:=False)>
	<NonPersistent>
	Public Property NeedValidationOnSaving As Boolean = True

#End Region

#Region "2 IValidatableObject-spec-Fn,IDataErrorInfo-spec-Fn"

	''' <summary>
	''' Clears ValidationResultLst and reports no errors. OnSaving counts only the returned
	''' sequence, while Item and Error read ValidationResultLst, so an override keeps the two in
	''' step only if it fills the list as well as returning the results.
	''' </summary>
	Public Overridable Function Validate(ByVal validationContext As System.ComponentModel.DataAnnotations.ValidationContext) As System.Collections.Generic.IEnumerable(Of ValidationResult) Implements IValidatableObject.Validate
		Me.ValidationResultLst.Clear()
		Return New ValidationResult() {}
	End Function

	''' <summary>
	''' Returns the message of the first result whose MemberNames contains the column name, compared
	''' case-insensitively, or "" when none matches.
	''' </summary>
	Default Public Overridable ReadOnly Property Item(ByVal columnName As String) As String Implements IDataErrorInfo.Item
		Get
			columnName.RemoveCharsRef("!") 'werden in XaF als PropertySort "!caption" geliefert, wenn absteigend sortiert
			For Each X In ValidationResultLst
				If X.MemberNames.Contains(columnName, StringComparison.OrdinalIgnoreCase) Then Return X.ErrorMessage
			Next
			Return ""
		End Get
	End Property

	Public Overridable ReadOnly Property [Error] As String Implements IDataErrorInfo.[Error]
		'(XpandFw.Base.ControlBinder.vb)balkenweise Darstellung nicht möglich, weil der Validationfehler auch dann ausgegeben wird,
		'wen die Properties noch nicht intern gesetzt sind, was schon bei der initialisierung mit zb just new date der Fall ist
		Get
			' Combines the messages of every stored result.
			Return (Me.ValidationResultLst.GetAllErrorMessages(False))
		End Get
	End Property

#End Region
#End Region

	''' <summary>
	''' The event is Shared, so one subscription receives the collections of all RsXPObject
	''' instances, and the handler stays attached until it is removed.
	''' </summary>
	Public Shared Event GetCollectionDone As EventHandler(Of GetCollectionDoneEventArgs)
	Public Class GetCollectionDoneEventArgs
		Inherits EventArgs

		Public Sub New(ByVal Collection As XPBaseCollection)
			_Collection = Collection
		End Sub

		Public ReadOnly Property Collection As XPBaseCollection

	End Class

	''' <summary>
	''' Saving comes from OnSaving and OnDeleting and Saved from OnSaved and OnDeleted;
	''' SavedEventArgs.IsDelete tells save from delete.
	''' </summary>
	Public Event Saving As EventHandler(Of SavedEventArgs)
	Public Event Saved As EventHandler(Of SavedEventArgs)
	Public Class SavedEventArgs
		Inherits EventArgs

		Public Sub New(ByVal IsDelete As Boolean)
			_IsDelete = IsDelete
		End Sub

		Public ReadOnly Property IsDelete As Boolean
	End Class
	''' <summary>
	''' IsSaving picks the before or after event. Only the after case also forwards the same args
	''' instance to GlobalEvents.OnSavedXpObject.
	''' </summary>
	Private Sub FireOnSave(ByVal IsSaving As Boolean, ByVal IsDelete As Boolean)
		Dim e As New SavedEventArgs(IsDelete)
		If IsSaving Then
			RaiseEvent Saving(Me, e)
		Else
			RaiseEvent Saved(Me, e)

			GlobalEvents.OnSavedXpObject(Me, e)
		End If
	End Sub


#Region "3 Eigenschaften für intern genutzt, z.B. für Einzelcontrollbinder"
	' da republish property, muß im descendenten EINZELN wieder ein[NonPersistent] "Property Kunde" erstellt werden, 
	'sonst gibt es error:"property kunde not found"

	<NonPersistent()>
	<Browsable(False)>
	<DevExpress.Xpo.MemberDesignTimeVisibility(False)>
	<System.ComponentModel.DataAnnotations.Display(AutoGenerateField:=False)>
	<RS.Attr.Daten.GridColumnInfoAttribute(create:=False)>
	<RS.Attr.Daten.EditorInfoAttribute(create:=False)>
	Public Property Tag As Object

	''' <summary>
	''' Holds Nothing until the first recorded change, the most recent name after that, and "" again
	''' after each save.
	''' </summary>
	<NonPersistent>
	<Browsable(False)>
	<DevExpress.Xpo.MemberDesignTimeVisibility(False)>
	<System.ComponentModel.DataAnnotations.Display(AutoGenerateField:=False, Description:="das letzet geänderte Feld")>
	<RS.Attr.Daten.GridColumnInfoAttribute(visible:=False)>
	<RS.Attr.Daten.EditorInfoAttribute(visible:=False)>
	Public ReadOnly Property LastChangedField As String
		Get
			Return _LastChangedField
		End Get
	End Property

	Private _LastChangedField As String
	Private _ChangedFields As HashSet(Of String)

	<NonPersistent>
	<Browsable(False)>
	<DevExpress.Xpo.MemberDesignTimeVisibility(False)>
	<System.ComponentModel.DataAnnotations.Display(AutoGenerateField:=False)>
	<RS.Attr.Daten.GridColumnInfoAttribute(create:=False)>
	<RS.Attr.Daten.EditorInfoAttribute(create:=False)>
	Public ReadOnly Property ChangedFields As HashSet(Of String)
		Get
			' The set is created on first access, so readers never see Nothing.
			If _ChangedFields Is Nothing Then _ChangedFields = New HashSet(Of String)
			Return _ChangedFields
		End Get
	End Property
	<NonPersistent>
	<Browsable(False)>
	<DevExpress.Xpo.MemberDesignTimeVisibility(False)>
	<System.ComponentModel.DataAnnotations.Display(AutoGenerateField:=False)>
	<RS.Attr.Daten.GridColumnInfoAttribute(visible:=False)>
	<RS.Attr.Daten.EditorInfoAttribute(visible:=False)>
	Public ReadOnly Property IsChanged As Boolean
		Get
			' True after any change recorded outside loading, and False again once OnSaved has
			' cleared the set.
			Return Me.ChangedFields.Count > 0
		End Get
	End Property
	<Browsable(False)>
	<System.ComponentModel.DataAnnotations.Display(AutoGenerateField:=False)>
	<RS.Attr.Daten.GridColumnInfoAttribute(create:=False)>
	<RS.Attr.Daten.EditorInfoAttribute(create:=False)>
	Public ReadOnly Property IsEditingXpo As Boolean
		Get
			' Tests the Editing bit of the flags enum, so other bits set at the same time do not
			' affect the result.
			Return ((Me.StateXpo And StateXPBaseObject.Editing) = StateXPBaseObject.Editing)
		End Get
	End Property
	<Browsable(False)>
	<System.ComponentModel.DataAnnotations.Display(AutoGenerateField:=False)>
	<RS.Attr.Daten.GridColumnInfoAttribute(create:=False)>
	<RS.Attr.Daten.EditorInfoAttribute(create:=False)>
	Public ReadOnly Property IsChangedXpo As Boolean
		Get
			' Same bit test as IsEditingXpo, applied to the Changed flag.
			Return (Me.StateXpo And StateXPBaseObject.Changed) = StateXPBaseObject.Changed
		End Get
	End Property
	<System.ComponentModel.DataAnnotations.Display(AutoGenerateField:=False)>
	<RS.Attr.Daten.GridColumnInfoAttribute(create:=False)>
	<RS.Attr.Daten.EditorInfoAttribute(create:=False)>
	<Browsable(False)>
	Public ReadOnly Property StateXpo As StateXPBaseObject
		Get
			Return Me.GetState()
		End Get
	End Property

	<NonPersistent()>
	<DevExpress.Xpo.MemberDesignTimeVisibility(False)>
	<System.ComponentModel.DataAnnotations.Display(AutoGenerateField:=False)>
	<RS.Attr.Daten.GridColumnInfoAttribute(create:=False)>
	<RS.Attr.Daten.EditorInfoAttribute(create:=False)>
	<Browsable(False)>
	Public Overloads ReadOnly Property IsSaving As Boolean
		Get
			' Exposes XPO's protected IsSaving as a public read-only property carrying the display
			' attributes.
			Return MyBase.IsSaving
		End Get
	End Property

	<NonPersistent()>
	<DevExpress.Xpo.MemberDesignTimeVisibility(False)>
	<System.ComponentModel.DataAnnotations.Display(AutoGenerateField:=False)>
	<RS.Attr.Daten.GridColumnInfoAttribute(create:=False)>
	<RS.Attr.Daten.EditorInfoAttribute(create:=False)>
	<Browsable(False)>
	Public ReadOnly Property IsConnectedToDataBase As Boolean
		Get
			' With no session, the null-conditional gives Nothing. VB compares Nothing as "", so
			' the result is False both then and for an empty connection string.
			Return (Me.Session?.ConnectionString <> "")
		End Get
	End Property

	<NonPersistent()>
	<System.ComponentModel.DataAnnotations.Display(Name:="Caption", AutoGenerateField:=False, GroupName:="Intern")>
	<RS.Attr.Daten.GridColumnInfoAttribute(width:=30, visible:=False)>
	<System.ComponentModel.ReadOnly(True)>
	<RS.Attr.Daten.EditorInfoAttribute(visible:=False)>
	Public Overridable ReadOnly Property Caption As String
		Get
			' Descendants override this; CaptionWithId and ToString in RsXPObjectId build on it.
			Return ""
		End Get
	End Property

	<Browsable(False)>
	<System.ComponentModel.DataAnnotations.Display(Name:="Lock", AutoGenerateField:=False)>
	<RS.Attr.Daten.GridColumnInfoAttribute(visible:=False)>
	<RS.Attr.Daten.EditorInfoAttribute(visible:=False)>
	Public ReadOnly Property OptimisticLockFieldValue As Integer
		Get
			Try
				' Reads the optimistic lock column by name and converts it to Integer.
				If Me.ClassInfo.OptimisticLockField IsNot Nothing Then Return CInt(Me.GetMemberValue(Me.ClassInfo.OptimisticLockField.Name))
			Catch ex As Exception

			End Try
			' Returned both when the class has no lock field and when the read or conversion
			' throws. Classes marked OptimisticLocking(False), such as RsXPObjectIdBase
			' descendants, have no lock field and always get -1.
			Return -1
		End Get
	End Property


#End Region

#Region "5 Override-Methoden"

	Public Event ChangedNotBusy As EventHandler(Of ObjectChangeEventArgs)

	''' <summary>
	''' Passes XPO's Changed event on as ChangedNotBusy only when the object is not invalidated,
	''' deleted, loading or saving, so handlers see only edits made while the object is in use.
	''' </summary>
	Private Sub RsXPCustomObject_Changed(ByVal sender As Object, ByVal e As ObjectChangeEventArgs) Handles MyBase.Changed
		If Not Me.IsInvalidated Then
			If Not Me.IsDeleted Then
				If Not Me.IsLoading Then
					If Not Me.IsSaving Then
						RaiseEvent ChangedNotBusy(Me, e)
					End If
				End If
			End If
		End If
	End Sub

	'KL!: wird Loading nicht abgebrochen, wenn lokal gesetzt
	Protected Function ValueSet(Of T)(ByVal newValue As T, ByRef propertyValueHolder As T, <CallerMemberName> Optional ByVal propertyName As String = Nothing) As Boolean
		' During loading the GlobalEvents check is skipped, so database values are always applied.
		' Otherwise a listener that sets Cancel makes this return False and leaves the holder
		' unchanged. propertyName comes from CallerMemberName, so a call inside the Id setter
		' passes "Id".
		If Not IsLoading Then
			Dim Args = GlobalEvents.OnValueSetting(Nothing, Me, propertyName, newValue)
			If Args.Cancel Then Return False
		End If
		Return MyBase.SetPropertyValue(propertyName, propertyValueHolder, newValue)
	End Function

	''' <summary>
	''' Stores the value through XPO directly, without the GlobalEvents veto that ValueSet applies.
	''' </summary>
	Protected Overloads Function SetPropertyValue(Of T)(ByVal propertyName As String, ByRef propertyValueHolder As T, ByVal newValue As T) As Boolean
		Return MyBase.SetPropertyValue(propertyName, propertyValueHolder, newValue)
	End Function

	Public Sub DoSave() Implements ISaveableObject.DoSave
		' Goes through XPO's Save and therefore through OnSaving, including validation.
		MyBase.Save()
	End Sub

	Protected Overrides Sub CancelEdit()
		' Clears stored results so Item and Error report nothing after the edit is cancelled.
		Me.ValidationResultLst.Clear()
		MyBase.CancelEdit()
	End Sub

	''' <summary>
	''' Checks uniqueness in the database, but only for columns carrying UniqueInDbTableAttribute
	''' that changed since the last save. Hits are appended to ValidationResultLst. Base Validate
	''' clears that list, so an override has to call this after MyBase.Validate, and must also
	''' return the results for OnSaving to block the save.
	''' </summary>
	Public Sub DoValidateUniqueInDbTableAttribute()
		Dim Tci = Global.DorraLor.GlobalInfos.TypeColumnInfos.GetItemForType(Me.GetType)
		Dim Cil = Tci.ColumnInfoLst.GetItemsMitAttribut(GetType(Attr.Daten.UniqueInDbTableAttribute))
		For Each Ci In Cil
			Dim FieldName = Ci.FieldName
			If Me.ChangedFields.Contains(FieldName) Then
				Dim KeyFieldName = Me.GetKeyFieldName
				Dim KeyFieldValue = Me.GetKeyFieldValue
				Dim NewValue = Me.GetMemberValue(FieldName)
				' Each name is passed through EK before being placed in the SQL. For key Id = 7
				' and a changed value "A1", the query finds rows whose key is not 7 but whose
				' column equals "A1". An unsaved object still has Id -1, so every matching row
				' counts.
				Dim Sql = String.Format("select {0} From {1} Where  {2}<>@P0 And {3}=@P1",
										KeyFieldName.EK, Me.ClassInfo.TableName.EK, KeyFieldName.EK, Ci.FieldName.EK)
				Dim ParColl As New QueryParameterCollection()
				ParColl.Add(New OperandParameter("P0", KeyFieldValue))
				ParColl.Add(New OperandParameter("P1", NewValue))

				Dim r As SelectedData = Me.Session.ExecuteQuery(Sql, ParColl)
				' Only the first result set is read, and any row at all counts as a duplicate.
				Dim Count As Integer = r.ResultSet(0).Rows.Count
				If Count > 0 Then
					'https://github.com/xpando/xpand/wiki/Xpand.Persistent.Base-Model-Validator
					Me.ValidationResultLst.Add(New ValidationResult($"Der Wert '{NewValue}' für das Feld '{FieldName}' ist bereits vorhanden, muß aber eindeutig sein.", {FieldName}))
				End If
			End If
		Next
	End Sub

#End Region

End Class

''' <summary>
''' Adds the integer key Id, a caption that includes it, and the time of the last save in this
''' instance.
''' </summary>
<RS.Attr.Daten.LayoutGroupAttribute("MainGroup", SortInParent:=0, Caption:="")>
<RS.Attr.Daten.LayoutGroupAttribute("Intern", SortInParent:=1000)>
<NonPersistent()>
Public MustInherit Class RsXPObjectId
	Inherits RsXPObject

	''' <summary>
	''' Stays -1 until XPO assigns the generated key on the first save.
	''' </summary>
	Private _Id As Integer = -1
	Private _LastSaveDateUtc As Date? = Nothing

	Protected Sub New()
	End Sub

	Protected Sub New(ByVal session As Session)
		MyBase.New(session)
	End Sub

	Protected Sub New(ByVal session As Session, ByVal classInfo As DevExpress.Xpo.Metadata.XPClassInfo)
		MyBase.New(session, classInfo)
	End Sub

	''' <summary>
	''' AutoGenerate means the database supplies the key. The setter uses ValueSet, so a
	''' GlobalEvents listener can cancel a change made outside loading.
	''' </summary>
	<RS.Attr.Daten.ColumnInfoAttribute>
	<RS.Attr.Daten.NotInNewItemAttribute>
	<RS.Attr.Daten.GridColumnInfoAttribute(width:=50)>
	<DevExpress.Xpo.Key(AutoGenerate:=True)>
	<System.ComponentModel.ReadOnly(True)>
	<RS.Attr.Daten.FormatAttribute(FormatType:=FormatType.Numeric, DisplayFormat:="f0")>
	<System.ComponentModel.DataAnnotations.Display(Name:="Id", ShortName:="Id", Description:="eindeutige Kennung des Datensatzes", GroupName:="Intern", Order:=0)>
	Public Overridable Property Id As Integer
		Get
			Return _Id
		End Get
		Set(value As Integer)
			Me.ValueSet(value, _Id)
		End Set
	End Property

#Region "1 Caption-Eigenschaften"

	<System.ComponentModel.DataAnnotations.Display(Name:="Caption (Id)", Description:="Caption mit Id", AutoGenerateField:=False, GroupName:="Intern")>
	<RS.Attr.Daten.GridColumnInfoAttribute(width:=60, visible:=False)>
	<NonPersistent()>
	<System.ComponentModel.ReadOnly(True)>
	<RS.Attr.Daten.EditorInfoAttribute(visible:=False)>
	Public Overridable ReadOnly Property CaptionWithId As String
		Get
			' For example, Caption "Main" and Id 12 give "Main (12)"; the base Caption of "" gives
			' " (12)".
			Return $"{Me.Caption} ({Me.Id})"
		End Get
	End Property


#End Region

#Region "2 Eigenschaften (teilw ausgeblendet) in Ausgabe, Column,Layout"

	Public Function GetThisObjectInOtherSession(Of T As {RsXPObjectId})(ByVal OtherSession As Session) As T
		' Looks the object up by key in the other session and returns that session's instance.
		' While Id is still -1, no stored row matches.
		Return OtherSession.GetObjectByKey(Of T)(Me.Id)
	End Function

#End Region

#Region "5 Override-Methoden"

	Protected Overrides Sub OnSaved()
		' Set before MyBase.OnSaved, so the change this records in ChangedFields is cleared there,
		' and Saved handlers already see the new time.
		Me.LastSaveDateUtc = Date.UtcNow
		MyBase.OnSaved()
	End Sub

	Public Overrides Function ToString() As String
		' Uses CaptionWithId so lists and debuggers show the caption together with the key.
		Return Me.CaptionWithId
	End Function

#End Region

	<NonPersistent()>
	<System.ComponentModel.ReadOnly(True)>
	<System.ComponentModel.DataAnnotations.Display(Name:="LastSaveDateUtc", ShortName:="Last\nSaveTime", Description:="zuletzt gespeichert in aktueller Verbindng (UTC-Datum)")>
	Friend Property LastSaveDateUtc As Date?
		Get
			Return _LastSaveDateUtc
		End Get
		Private Set(value As Date?)
			Me.ValueSet(value, _LastSaveDateUtc)
		End Set
	End Property

End Class

''' <summary>
''' OptimisticLocking(False) leaves the tables without a lock column. DeferredDeletion(False) makes
''' a delete remove the row rather than mark it.
''' </summary>
<NonPersistent()>
<OptimisticLocking(False)>
<DeferredDeletion(False)>
Public MustInherit Class RsXPObjectIdBase
	Inherits RsXPObjectId
	' druch die festgelegte objecthierarchie ist es möglich, 2 dbs gleichzeitig mit gleicher xpo zu bedienen
	' das werden auch  Me.SelDb.PlObject.Save; Me.SelDb.PlObject.Remove; me.SelDb.Session.commitchanges()  erkannt
	'Ohne hier die options  , würde bei DeleteObjekts jeder ObjektHirarchienteil gelöscht

	Protected Sub New()
		MyBase.New()
	End Sub

	Protected Sub New(ByVal session As Session)
		MyBase.New(session)
	End Sub

	Protected Sub New(ByVal session As Session, ByVal classInfo As DevExpress.Xpo.Metadata.XPClassInfo)
		MyBase.New(session, classInfo)
	End Sub

End Class
End Namespace
