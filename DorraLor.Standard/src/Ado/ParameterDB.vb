' Collects query parameters and turns them into SQL text and ADO.NET command parameters.
' ParameterDBLst is a list of ParameterDB with typed Add_ helpers that build each entry, append it
' and return it so it can be adjusted further. ParameterDB holds table, field, relation and
' combine text next to the name and value inherited from NameValueType. The usual order is to fill
' the list and insert GetSQLText_Where or GetSQLText_UpdateSet into a statement. Then
' AddTo_CommandPars creates command parameters under the same ParameterName, and values are set
' either right away or later through Set_Values_To_CommandPars.
Imports System.ComponentModel
Imports System.Data.Common
Imports DorraLor.Extensions
Imports DorraLor.Helpers

Namespace Ado

	''' <summary>
	''' Eine Liste von Datenbank-Parametern.
	''' </summary>
	<Serializable>
	Public Class ParameterDBLst
		Inherits List(Of ParameterDB)

		Public Function Add_String(ByVal Name As String, ByVal Value As String, Optional ByVal Relation As String = "=") As ParameterDB
			' VB string comparison treats Nothing as equal to "", so this turns a Nothing value
			' into an empty string and leaves every other value unchanged.
			If Value = "" Then Value = ""
			Dim P As New ParameterDB(Name, Value, GetType(String), Relation)
			Me.Add(P)
			Return P
		End Function

		Public Function Add_Bool(ByVal Name As String, ByVal Value As Boolean) As ParameterDB
			Dim P As New ParameterDB(Name, Value, GetType(Boolean))
			Me.Add(P)
			Return P
		End Function

		Public Function Add_Guid(ByVal Name As String, ByVal Value As Guid) As ParameterDB
			Dim P As New ParameterDB(Name, Value, GetType(Guid))
			Me.Add(P)
			Return P
		End Function

		Public Function Add_Date(ByVal Name As String, ByVal Value As Date, ByVal RelationString As String, Optional ByVal Feldname As String = "") As ParameterDB
			Dim P As New ParameterDB(Name, Value, GetType(Date), RelationString, Feldname)
			Me.Add(P)
			Return P
		End Function

		Public Function Add_Date(ByVal Name As String, ByVal Value As Date) As ParameterDB
			Dim P As New ParameterDB(Name, Value, GetType(Date))
			Me.Add(P)
			Return P
		End Function

		Public Function Add_Int(ByVal Name As String, ByVal Value As Integer, Optional ByVal Relation As String = "=", Optional ByVal Feldname As String = "") As ParameterDB
			' Defaulting the field to Name means a Name such as "T.F" is split by the constructor
			' into table T and field F.
			If Feldname = "" Then Feldname = Name
			Dim P As New ParameterDB(Name, Value, GetType(Integer), Relation, Feldname)
			Me.Add(P)
			Return P
		End Function

		Public Function Add_Byte(ByVal Name As String, ByVal Value As Byte, Optional ByVal Relation As String = "=", Optional ByVal Feldname As String = "") As ParameterDB
			If Feldname = "" Then Feldname = Name
			Dim P As New ParameterDB(Name, Value, GetType(Byte), Relation, Feldname)
			Me.Add(P)
			Return P
		End Function

		Public Function Add_Blob(ByVal Name As String, ByVal Value As Byte(), Optional ByVal Relation As String = "=", Optional ByVal Feldname As String = "") As ParameterDB
			If Feldname = "" Then Feldname = Name
			Dim P As New ParameterDB(Name, Value, GetType(Byte()), Relation, Feldname)
			Me.Add(P)
			Return P
		End Function

		Public Function Add_Dbl(ByVal Name As String, ByVal Value As Double, Optional ByVal Relation As String = "=") As ParameterDB
			Dim P As New ParameterDB(Name, Value, GetType(Double), Relation)
			Me.Add(P)
			Return P
		End Function

		Public Function Add_OB(ByVal Name As String, ByVal Value As Object, ByVal Type As Type) As ParameterDB
			Dim P As New ParameterDB(Name, Value, Type)
			Me.Add(P)
			Return P
		End Function

		Public Function Add_OB(ByVal Name As String, ByVal Value As Object) As ParameterDB

			' Value.GetType cannot be called on Nothing, so values that IsDbNullOrNothing reports
			' as null get String as type; otherwise the runtime type is used, for example Integer
			' for 5.
			If Value.IsDbNullOrNothing Then
				Return Add_OB(Name, Value, GetType(String))
			Else
				Return Add_OB(Name, Value, Value.GetType)
			End If
		End Function

		Public Function Add_IsNull(ByVal Name As String, ByVal Type As Type) As ParameterDB
			Dim P As New ParameterDB(Name, DBNull.Value, Type, "=")
			' The DBNull value is never emitted; with IsCheckDbNull the WHERE text tests the
			' column for null and contains no placeholder.
			P.IsCheckDbNull = True
			Me.Add(P)
			Return P
		End Function

		Public Function Add_IsNotNull(ByVal Name As String, ByVal Type As Type) As ParameterDB
			Dim P As New ParameterDB(Name, DBNull.Value, Type, "<>")
			P.IsCheckDbNull = True
			Me.Add(P)
			Return P
		End Function

		''' <summary>
		''' Builds a half-open day range and returns both new entries. Example: VON on day 5 at
		''' 14:30 and BIS on day 7 at 09:00 become day 5 00:00 and day 8 00:00. This gives field
		''' &gt;= VON and field &lt; BIS, so the whole of day 7 is included.
		''' </summary>
		Public Function Add_Dates_Von_Bis_Tage(ByVal ValueVON As Date, ByVal ValueBIS As Date, ByVal FeldnameVon As String, Optional ByVal FeldnameBis As String = "", Optional ByVal ParNameVon As String = "VON", Optional ByVal ParNameBis As String = "BIS", Optional ByVal AufTagAbrunden As Boolean = True, Optional ByVal BisIstTagIncl As Boolean = True) As ParameterDB()
			Dim PAA(1) As ParameterDB
			If AufTagAbrunden Then
				ValueVON = ValueVON.Date
				ValueBIS = ValueBIS.Date
			End If
			If BisIstTagIncl Then
				' The trailing .Date truncates to midnight even when AufTagAbrunden is False, so
				' any BIS time of day is dropped whenever BisIstTagIncl is True.
				ValueBIS = ValueBIS.AddDays(1).Date
			End If
			If FeldnameBis = "" Then FeldnameBis = FeldnameVon
			PAA(0) = Add_Date(ParNameVon, ValueVON, ">=", FeldnameVon)
			PAA(1) = Add_Date(ParNameBis, ValueBIS, "<", FeldnameBis)
			Return PAA
		End Function

		Public Function GetSQLText_Where() As String
			Dim T As String = ""
			For Each P As ParameterDB In Me
				' Each entry's CombineString joins it to the text before it, so the first entry's
				' CombineString is never used; an empty list yields "".
				If T <> "" Then T &= " " & P.CombineString & " "
				T &= P.GetSQLText_Where()
			Next
			Return T
		End Function

		Public Function GetSQLText_UpdateSet() As String
			Dim T As String = ""
			For Each P As ParameterDB In Me
				If T <> "" Then T &= ", "
				T &= P.TablenameAndFieldName & "=@" & P.ParameterName
			Next
			Return T
		End Function

		''' <summary>
		''' Gibt eine Liste von AND-verknüpften Bedingungen als Text zurück. Für Anzeigezwecke.
		''' </summary>
		''' <returns>Where-Bedingung für Anzeigezwecke</returns>
		Public Function GetSQLText_Anzeige() As String
			Dim T As String = ""
			For Each P As ParameterDB In Me
				' Always joins with AND, whatever each entry's CombineString says.
				If T <> "" Then T &= " AND "
				T &= P.GetSQLText_Anzeige()
			Next
			Return T
		End Function

		''' <summary>
		''' Fügt alle Parameter an das für die Datenbank zu verwendende Abfrage-Command hinzu
		''' </summary>
		''' <param name="AuchValue">ist True, wenn auch der Wert des Parameters gesetzt werden soll</param>
		Public Sub AddTo_CommandPars(ByVal CMD As DbCommand, ByVal AuchValue As Boolean)
			' The command parameter names are the ParameterName values that GetSQLText_Where
			' writes after "@", so both must come from the same list.
			For Each P As ParameterDB In Me
				P.AddTo_CommandPars(CMD, AuchValue)
			Next
		End Sub

		Public Sub Set_Values_To_CommandPars(ByVal CMD As DbCommand)
			' Requires that AddTo_CommandPars has already run on the same command, because each
			' parameter is looked up by name.
			For Each P As ParameterDB In Me
				P.Set_Value_To_CommandPar(CMD)
			Next
		End Sub

		Public Function Clone() As ParameterDBLst
			' The new list holds the same ParameterDB objects, so changing an entry through the
			' clone also changes it in the original.
			Dim NewPL As New ParameterDBLst
			NewPL.AddRange(Me.ToArray)
			Return NewPL
		End Function

		Default Public ReadOnly Property ItemByName(ByVal Name As String) As ParameterDB
			Get
				' Linear search by Name, not FieldName; the first match wins, and Nothing is
				' returned when none matches.
				For Each Prm As ParameterDB In Me
					If Prm.Name = Name Then Return Prm
				Next
				Return Nothing
			End Get
		End Property

		Public Overrides Function ToString() As String
			Return "Count=" & Me.Count
		End Function

		Public Function GetTextAllPsToString(Optional ByVal Limiter As String = ControlChars.NewLine) As String
			Dim Ergebnis As String = ""
			For Each P As ParameterDB In Me
				If Ergebnis <> "" Then Ergebnis &= Limiter
				Ergebnis &= P.ToString
			Next
			Return Ergebnis
		End Function

		Public Function GetAllFieldNames() As String()
			' For an empty list the upper bound is -1, which gives an empty array.
			Dim Ergebnis(Count - 1) As String
			For i As Integer = 0 To Count - 1
				Ergebnis(i) = Me.Item(i).FieldName
			Next
			Return Ergebnis
		End Function

		Public Function GetAllValues() As Object()
			Dim Ergebnis(Count - 1) As Object
			For i As Integer = 0 To Count - 1
				Ergebnis(i) = Me.Item(i).Value
			Next
			Return Ergebnis
		End Function

		Public Sub AddValues(ByVal Columns As String(), ByVal Values As Object(), Optional ByVal Relations As String() = Nothing)
			' Columns, Values and, if given, Relations are matched by index, so Values and
			' Relations need at least as many items as Columns.
			For i As Integer = 0 To Columns.Count - 1
				Dim PAdded As ParameterDB = Add_OB(Columns(i), Values(i))
				If Relations IsNot Nothing Then
					PAdded.RelationString = Relations(i)
				End If
			Next
		End Sub

		Public Shared Function FromValues(ByVal Columns As String(), ByVal Values As Object(), Optional ByVal Relations As String() = Nothing) As ParameterDBLst
			Dim PL As New ParameterDBLst
			PL.AddValues(Columns, Values, Relations)
			Return PL
		End Function
	End Class

	''' <summary>
	''' Speichert Infos eines Parameters einer Datenbankabfrage
	''' </summary>
	<Serializable(), TypeConverter(GetType(ExpandableObjectConverter))>
	Public Class ParameterDB
		Inherits NameValueType

		''' <summary>
		''' When True, GetSQLText_Where tests the column for null instead of comparing it with a
		''' parameter.
		''' </summary>
		Property IsCheckDbNull As Boolean = False
		Property CombineString As String = "AND"
		Property RelationString As String = "="

		''' <summary>
		''' Wenn Nothing, so wird der Tablename nicht angegeben.
		''' </summary>
		Property Tablename As String

		Private mFieldName As String
		Property FieldName As String
			Get
				' The comparison also matches Nothing, so an unset field name reads as Name.
				If mFieldName = "" Then Return Name
				Return mFieldName
			End Get
			Set(ByVal Value As String)
				mFieldName = Value
			End Set
		End Property

		Private mParameterName As String
		Property ParameterName As String
			Get
				' Without an explicit name, the parameter name is derived from FieldName on every
				' read, so changing FieldName also changes it.
				If mParameterName = "" Then Return FktDb.GetParameterName(FieldName, "P")
				Return mParameterName
			End Get
			Set(ByVal Value As String)
				mParameterName = Value
			End Set
		End Property

		Public Tag As Object

#Region "Constructor"

		Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(ByVal Name As String, ByVal Value As Object, ByVal Type As Type)
			MyBase.New(Name, Value, Type)
		End Sub

		Public Sub New(ByVal Name As String, ByVal Value As Object, ByVal Type As Type, ByVal RelationString As String)
			MyBase.New(Name, Value, Type)
			Me.RelationString = RelationString
		End Sub

		Public Sub New(ByVal Name As String, ByVal Value As Object, ByVal Type As Type, ByVal RelationString As String, ByVal FieldName As String)
			Me.New(Name, Value, Type, RelationString)
			' A dotted name such as "T.F" becomes Tablename T and FieldName F; a third part, as in
			' "a.b.c", is dropped; a name without a dot only sets FieldName.
			Dim Parts As String() = FieldName.Ok.Split(CChar("."))
			If Parts.Length > 1 Then
				Me.Tablename = Parts(0)
				Me.FieldName = Parts(1)
			Else
				Me.FieldName = FieldName
			End If
		End Sub

#End Region

		Public Function GetSQLText_Where() As String
			If IsCheckDbNull Then
				' Only "=" yields Is Null; every other relation, such as "<>" from Add_IsNotNull,
				' yields the negated test.
				If Me.RelationString = "=" Then
					Return Me.TablenameAndFieldName & " Is Null"
				Else
					Return "Not " & Me.TablenameAndFieldName & " Is Null"
				End If
			Else
				Return Me.TablenameAndFieldName & " " & Me.RelationString & " @" & Me.ParameterName
			End If
		End Function

		Public Function GetSQLText_UpdateSet() As String
			Return Me.TablenameAndFieldName & "=@" & Me.ParameterName
		End Function

		''' <summary>
		''' Gibt die Bedingung als Text zurück. Für Anzeigezwecke.
		''' </summary>
		''' <returns>Where-Bedingung für Anzeigezwecke</returns>
		Public Function GetSQLText_Anzeige() As String
			' Puts the value text after "@" where GetSQLText_Where puts the parameter name, so the
			' result is for display, not for running.
			Return Me.TablenameAndFieldName & " " & Me.RelationString & " @" & Value.ToStringOb("Nothing")
		End Function

		Public ReadOnly Property TablenameAndFieldName As String
			Get
				Dim tmpFN As String = If(Me.FieldName = "", Me.Name, Me.FieldName)
				If Me.Tablename <> "" Then
					Return Me.Tablename.EK & "." & tmpFN.EK
				Else
					Return tmpFN.EK
				End If
			End Get
		End Property

		''' <summary>
		''' Fügt diesen Parameter an das für die Datenbank zu verwendende Abfrage-Command hinzu
		''' </summary>
		''' <param name="AuchValue">ist True, wenn auch der Wert des Parameters gesetzt werden soll</param>
		Public Sub AddTo_CommandPars(ByVal CMD As DbCommand, ByVal AuchValue As Boolean)
			Dim Prm As DbParameter = CMD.CreateParameter
			Prm.ParameterName = Me.ParameterName
			CMD.Parameters.Add(Prm)
			' With AuchValue False the parameter exists without a value until
			' Set_Value_To_CommandPar fills it.
			If AuchValue Then
				FktAdo.Setze_DBParameterValue(Prm, Me.Value)
			End If
		End Sub

		Public Sub Set_Value_To_CommandPar(ByVal CMD As DbCommand)
			' The command parameter is looked up by ParameterName, so one with that name must already
			' be on CMD.
			Dim Prm As DbParameter = CMD.Parameters(Me.ParameterName)
			FktAdo.Setze_DBParameterValue(Prm, Me.Value)
		End Sub

		Public Overrides Function ToString() As String
			Return MyBase.ToString
		End Function
	End Class


End Namespace
