' Reflection helpers that copy property values between objects by matching names, compare two
' objects field by field or property by property, find members carrying an attribute, search
' base-type chains and assemblies, and create instances. Most overloads turn generic parameters,
' object instances or a Nothing exclusion list into Types and a filled list, then forward to one
' Type-based overload that does the work. Exclusion lists are matched with OrdinalIgnoreCase,
' while lookups by name on the other type use GetProperty's default case-sensitive matching. The
' nested PropertyInfo2 classes pair a property of one type with its namesake on another, so a
' matched list can be built once and used to copy values in either direction.
Option Explicit On
Option Strict On

Imports DorraLor.Extensions

Public Class FktClasses
#Region "Holen der GleichnamigenProperties"

	''' <summary>
	''' Returns names found on both types, in ObjTyp1's order, leaving out excluded names; property
	''' types are not compared.
	''' </summary>
	Public Shared Function HoleGleichnamigePropertyNames(ObjTyp1 As Type, ObjTyp2 As Type, NichtUebernehmen As IEnumerable(Of String)) As List(Of String)
		' An empty array in place of Nothing lets every Contains call below run without a null
		' check.
		If NichtUebernehmen Is Nothing Then NichtUebernehmen = {}
		Dim L As New List(Of String)
		Dim L1 = ObjTyp1.GetProperties.GetNames
		Dim L2 = ObjTyp2.GetProperties.GetNames
		For Each Item In L1
			If L2.Contains(Item) Then
				If Not NichtUebernehmen.Contains(Item, StringComparison.OrdinalIgnoreCase) Then
					L.Add(Item)
				End If
			End If
		Next
		Return L
	End Function


	Public Shared Function HoleGleichnamigeProperties(Of T)(NichtUebernehmen As IEnumerable(Of String)) As PropertyInfo2List(Of T, T)
		Return HoleGleichnamigeProperties(Of T, T)(NichtUebernehmen)
	End Function
	''' <summary>
	''' Reuses the Type-based match without the same-type filter and rewraps each pair as
	''' PropertyInfo2(Of T1, T2), so the typed SetValue overloads of PropertyInfo2List(Of T1, T2)
	''' can be used on the result.
	''' </summary>
	Public Shared Function HoleGleichnamigeProperties(Of T1, T2)(NichtUebernehmen As IEnumerable(Of String)) As PropertyInfo2List(Of T1, T2)
		Dim L As New PropertyInfo2List(Of T1, T2)
		Dim Liste = HoleGleichnamigeProperties(GetType(T1), GetType(T2), NichtUebernehmen)

		For Each Item In Liste
			L.Add(New PropertyInfo2(Of T1, T2)() With {.Property1 = Item.Property1, .Property2 = Item.Property2})
		Next
		Return L
	End Function
	Public Shared Function HoleGleichnamigeProperties(ObjTyp1 As Type, ObjTyp2 As Type, NichtUebernehmen As IEnumerable(Of String)) As PropertyInfo2List
		Return HoleGleichnamigeProperties(ObjTyp1, ObjTyp2, NichtUebernehmen, False)
	End Function 'HoleGleichnamigeProperties
	''' <summary>
	''' For each property of ObjTyp1 that is not excluded, looks up the same name on ObjTyp2. With
	''' NurGleicherPropertyTypeTypen set, a pair is kept only when both PropertyType values are the
	''' identical Type, so Integer on one side and Integer? on the other are not paired.
	''' GetProperty(String) throws AmbiguousMatchException when ObjTyp2 has more than one property
	''' of that name.
	''' </summary>
	Public Shared Function HoleGleichnamigeProperties(ObjTyp1 As Type, ObjTyp2 As Type, NichtUebernehmen As IEnumerable(Of String), NurGleicherPropertyTypeTypen As Boolean) As PropertyInfo2List
		If NichtUebernehmen Is Nothing Then NichtUebernehmen = {}
		Dim L As New PropertyInfo2List

		Dim L1 = ObjTyp1.GetProperties
		For Each Item In L1
			If Not NichtUebernehmen.Contains(Item.Name, StringComparison.OrdinalIgnoreCase) Then
				Dim P2 = ObjTyp2.GetProperty(Item.Name)
				If P2 IsNot Nothing Then
					Dim SollIch As Boolean = True
					If NurGleicherPropertyTypeTypen Then
						SollIch = (Item.PropertyType Is P2.PropertyType)
					End If
					If SollIch Then
						L.Add(New PropertyInfo2 With {.Property1 = Item, .Property2 = P2})
					End If
				End If
			End If
		Next

		Return L
	End Function 'HoleGleichnamigeProperties

	''' <summary>
	''' The result has one entry per input name, in input order; a name the type lacks yields
	''' Nothing in the list instead of being skipped.
	''' </summary>
	Public Shared Function HolePropertiesForNames(ObjTyp1 As Type, PropertyNames As IEnumerable(Of String)) As List(Of Reflection.PropertyInfo)
		Dim L As New List(Of Reflection.PropertyInfo)
		For Each Item In PropertyNames
			Dim PI = ObjTyp1.GetProperty(Item)
			L.Add(PI)
		Next
		Return L
	End Function
	''' <summary>
	''' Matches properties by the runtime types of both objects. The returned names include matches
	''' whose target is read-only and therefore was not written. A source value that does not fit
	''' the target property type makes SetValue throw.
	''' </summary>
	Public Shared Function UebernehmeGleichnamigeProperties(Quelle As Object, Ziel As Object, Optional ByVal NichtUebernehmen As String() = Nothing) As List(Of String)
		If NichtUebernehmen Is Nothing Then NichtUebernehmen = {}
		Dim L As New List(Of String)
		Dim QType = Quelle.GetType
		Dim ZType = Ziel.GetType

		Dim L1 = QType.GetProperties
		For Each Item In L1
			If Not NichtUebernehmen.Contains(Item.Name, StringComparison.OrdinalIgnoreCase) Then
				Dim P2 = ZType.GetProperty(Item.Name)
				If P2 IsNot Nothing Then
					' The getter is called before CanWrite is checked, so it runs for every
					' matched name, written or not.
					Dim Val = Item.GetValue(Quelle)
					If P2.CanWrite Then
						P2.SetValue(Ziel, Val)
					End If
					L.Add(Item.Name)
				End If
			End If
		Next
		Return L
	End Function


	''' <summary>
	''' The properties come from the static type T, not from Quelle's runtime type, so members
	''' declared only on a derived runtime type are not copied.
	''' </summary>
	Public Shared Function UebernehmeProperties(Of T)(Quelle As T, Ziel As T, Optional ByVal NichtUebernehmen As String() = Nothing) As List(Of String)
		Dim QType = GetType(T)
		Dim L1 = QType.GetProperties()
		Return UebernehmeProperties(Quelle, Ziel, L1, NichtUebernehmen)
	End Function
	''' <summary>
	''' Each PropertyInfo is used on both objects directly, so it must be declared on T or one of
	''' its bases. Names of read-only properties are still returned.
	''' </summary>
	Public Shared Function UebernehmeProperties(Of T)(Quelle As T, Ziel As T,
													  ByVal PIs As IEnumerable(Of Reflection.PropertyInfo),
													  Optional ByVal NichtUebernehmen As String() = Nothing) As List(Of String)
		If NichtUebernehmen Is Nothing Then NichtUebernehmen = {}
		Dim L As New List(Of String)

		For Each Item In PIs

			If Not NichtUebernehmen.Contains(Item.Name, StringComparison.OrdinalIgnoreCase) Then
				Dim Val = Item.GetValue(Quelle)
				If Item.CanWrite Then
					Item.SetValue(Ziel, Val)
				End If
				L.Add(Item.Name)
			End If
		Next
		Return L
	End Function
	''' <summary>
	''' Unlike the overloads above, the target is looked up by name on ObjZiel's runtime type, the
	''' source getter is called only when the target can be written, and only written names are
	''' returned.
	''' </summary>
	Public Shared Function UebernehmeProperties(PIsQuelle As IEnumerable(Of Reflection.PropertyInfo),
												ObjQuelle As Object,
												ObjZiel As Object,
												Optional ByVal NichtUebernehmen As String() = Nothing) As List(Of String)
		If NichtUebernehmen Is Nothing Then NichtUebernehmen = {}
		Dim L As New List(Of String)
		Dim ZType = ObjZiel.GetType

		For Each ItemQ In PIsQuelle

			If Not NichtUebernehmen.Contains(ItemQ.Name, StringComparison.OrdinalIgnoreCase) Then
				Dim ItemZ = ZType.GetProperty(ItemQ.Name)
				If ItemZ IsNot Nothing Then
					If ItemZ.CanWrite Then
						Dim Val = ItemQ.GetValue(ObjQuelle)
						ItemZ.SetValue(ObjZiel, Val)
						L.Add(ItemQ.Name)
					End If
				End If
			End If
		Next
		Return L
	End Function
	''' <summary>
	''' No null checks: a name missing on either type makes GetProperty return Nothing, and the next
	''' member access throws NullReferenceException. Only names that were actually written are
	''' returned.
	''' </summary>
	Public Shared Function UebernehmePropertieNames(Of tQu, tZi)(Quelle As tQu, Ziel As tZi, PropertieNames As IEnumerable(Of String)) As List(Of String)
		'Überträgt die Props mit den selben Name aus der Quelle und dem Ziel 
		Dim L As New List(Of String)
		Dim TypQu = GetType(tQu)
		Dim TypZi = GetType(tZi)

		For Each P_Name In PropertieNames
			Dim PQu = TypQu.GetProperty(P_Name)
			Dim PZi = TypZi.GetProperty(P_Name)
			Dim Val = PQu.GetValue(Quelle)
			If PZi.CanWrite Then
				PZi.SetValue(Ziel, Val)
				L.Add(P_Name)
			End If
		Next

		Return L
	End Function
	''' <summary>
	''' There is no exclusion list. Every source property name is returned whether or not the target
	''' has it or can write it, and each source getter runs even when the target has no match.
	''' </summary>
	Public Shared Function Uebernehme_Alle_Properties(Quelle As Object, Ziel As Object) As List(Of String)
		'Überträgt die Props mit den selben Name aus der Quelle und dem Ziel 
		Dim L As New List(Of String)
		Dim QType = Quelle.GetType
		Dim ZType = Ziel.GetType

		Dim L1 = QType.GetProperties
		For Each P1 In L1
			' An indexed property has getter parameters, so GetValue without index arguments
			' throws for it.
			Dim Val = P1.GetValue(Quelle)
			Dim P2 = ZType.GetProperty(P1.Name)
			If P2 IsNot Nothing Then
				If P2.CanWrite Then
					P2.SetValue(Ziel, Val)
				End If
			End If
			L.Add(P1.Name)
		Next
		Return L
	End Function
	''' <summary>
	''' Copies only properties whose type is a value type, a String or an interface. Arrays and
	''' other class types are skipped because IsClass is true for them, and interfaces pass because
	''' IsClass is false. Only written names are returned.
	''' </summary>
	Public Shared Function Uebernehme_Alle_Properties_Primitives(Quelle As Object, Ziel As Object) As List(Of String)
		'Überträgt die Props mit den selben Name aus der Quelle und dem Ziel 
		Dim Typen_Die_ueberspringe = GetType(String)
		Dim L As New List(Of String)
		Dim QType = Quelle.GetType
		Dim ZType = Ziel.GetType

		Dim L1 = QType.GetProperties
		For Each P1 In L1
			Dim T = P1.PropertyType
			' Select Case True takes the first true case. A String property matches the empty
			' first case and leaves the Select, so it is copied. Any other class type reaches
			' Continue For.
			Select Case True
				Case P1.PropertyType Is Typen_Die_ueberspringe

				Case T.IsClass
					Continue For
			End Select

			Dim Val = P1.GetValue(Quelle)
			Dim P2 = ZType.GetProperty(P1.Name)
			If P2 IsNot Nothing Then
				If P2.CanWrite Then
					P2.SetValue(Ziel, Val)
					L.Add(P1.Name)
				End If
			End If
		Next
		Return L
	End Function
#End Region
#Region "GetFields"

	''' <summary>
	''' Both Nothing gives True; otherwise both runtime types must be exactly the same. The default
	''' flags cover only non-public instance fields, which include auto-property backing fields.
	''' Private fields declared in base classes are not returned by GetFields and take no part.
	''' Value-type fields are compared as boxed values with Object.Equals. Reference fields are
	''' ignored unless Auch_Nicht_ValueType_Vergleichen is set.
	''' </summary>
	Public Shared Function Check_Gleichheit_Laut_Fields(Ob1 As Object,
														OB2 As Object,
														Optional ByVal BF As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic,
														Optional ByVal Auch_Nicht_ValueType_Vergleichen As Boolean = False) As Boolean
		Select Case True
			Case (Ob1 Is Nothing)
				Return (OB2 Is Nothing)
			Case (OB2 Is Nothing)
				Return False

			Case Else
				Dim Type1 = Ob1.GetType
				Dim Type2 = OB2.GetType
				If Type1 IsNot Type2 Then Return False

				Dim Fis = Type1.GetFields(BF)
				For Each fi In Fis
					Dim v1 = fi.GetValue(Ob1)
					Dim v2 = fi.GetValue(OB2)
					If fi.FieldType.IsValueType() Then
						If Not Object.Equals(v1, v2) Then Return False
					Else
						If Auch_Nicht_ValueType_Vergleichen Then
							' Each reference field starts the recursive comparison with its own
							' new visited list.
							If Not Check_Gleichheit_Laut_Fields(v1, v2, BF, Auch_Nicht_ValueType_Vergleichen, New List(Of Object())) Then Return False
						End If
					End If

				Next
		End Select
		Return True

	End Function
	''' <summary>
	''' Compares reference-type field values. Strings and boxed values are compared through
	''' Object.Equals, arrays element by element, and a pair already under comparison counts as
	''' equal so that mutually referencing objects end.
	''' </summary>
	Private Shared Function Check_Gleichheit_Laut_Fields(Ob1 As Object,
														 OB2 As Object,
														 BF As Reflection.BindingFlags,
														 Auch_Nicht_ValueType_Vergleichen As Boolean,
														 Besucht As List(Of Object())) As Boolean
		If Ob1 Is Nothing Then Return (OB2 Is Nothing)
		If OB2 Is Nothing Then Return False
		Dim Type1 = Ob1.GetType
		If Type1 IsNot OB2.GetType Then Return False
		' Strings and boxed values return before they are recorded, so only objects whose fields
		' are walked enter the visited list.
		If Type1 Is GetType(String) OrElse Type1.IsValueType Then Return Object.Equals(Ob1, OB2)
		' Pairs are matched by reference and by position, so (a, b) and (b, a) are separate
		' entries.
		If Besucht.Exists(Function(P) P(0) Is Ob1 AndAlso P(1) Is OB2) Then Return True
		Besucht.Add({Ob1, OB2})

		' Arrays are compared element by element in enumeration order. For a multi-dimensional
		' array this visits every element of every rank, because Length counts all of them.
		If Type1.IsArray Then
			Dim A1 = DirectCast(Ob1, Array)
			Dim A2 = DirectCast(OB2, Array)
			If A1.Length <> A2.Length Then Return False
			Dim E2 = A2.GetEnumerator
			For Each W1 In A1
				' Both arrays have equal Length, so E2 advances in step with A1 and never runs
				' past its end.
				E2.MoveNext()
				If Not Check_Gleichheit_Laut_Fields(W1, E2.Current, BF, Auch_Nicht_ValueType_Vergleichen, Besucht) Then Return False
			Next
			Return True
		End If

		For Each fi In Type1.GetFields(BF)
			Dim v1 = fi.GetValue(Ob1)
			Dim v2 = fi.GetValue(OB2)
			If fi.FieldType.IsValueType() Then
				If Not Object.Equals(v1, v2) Then Return False
			Else
				' Reference fields are compared recursively with the shared visited list, so a
				' cycle anywhere in the object graph ends at the first repeated pair.
				If Not Check_Gleichheit_Laut_Fields(v1, v2, BF, Auch_Nicht_ValueType_Vergleichen, Besucht) Then Return False
			End If
		Next
		Return True
	End Function
	''' <summary>
	''' Both must be Nothing, or be non-Nothing with the identical runtime type. By default only
	''' non-public instance properties are compared; include BindingFlags.Public to cover public
	''' ones. Each value goes through Object.Equals, so reference-type values are equal only by
	''' reference unless their type overrides Equals. An indexed property makes GetValue throw.
	''' </summary>
	Public Shared Function Check_Gleichheit_Laut_Props(Ob1 As Object,
														OB2 As Object,
														Optional ByVal BF As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) As Boolean
		Select Case True
			Case (Ob1 Is Nothing)
				Return (OB2 Is Nothing)
			Case (OB2 Is Nothing)
				Return False

			Case Else
				Dim Type1 = Ob1.GetType
				Dim Type2 = OB2.GetType
				If Type1 IsNot Type2 Then Return False

				Dim Pis = Type1.GetProperties(BF)
				For Each Pi In Pis
					Dim v1 = Pi.GetValue(Ob1)
					Dim v2 = Pi.GetValue(OB2)
					If Not Object.Equals(v1, v2) Then Return False

				Next
		End Select
		Return True

	End Function
#End Region
#Region "Abgeleitete, Assembly"
	''' <summary>
	''' These overloads only resolve the object and attribute Types and forward to the Type-based
	''' overload.
	''' </summary>
	Public Shared Function GetProperties_Fuer_Attribute(Of TAttribute As Attribute, TObjekt)(Optional ByVal BindingFlags As System.Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public) As Reflection.PropertyInfo()
		Dim Type = GetType(TObjekt)
		Dim TypeAtt = GetType(TAttribute)
		Return GetProperties_Fuer_Attribute(Type, TypeAtt, BindingFlags)
	End Function
	Public Shared Function GetProperties_Fuer_Attribute(Of Attribut As Attribute)(Objekt As Object, Optional ByVal BindingFlags As System.Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public) As Reflection.PropertyInfo()
		Dim Type_Objekt = Objekt.GetType
		Dim TypeAtt = GetType(Attribut)
		Return GetProperties_Fuer_Attribute(Type_Objekt, TypeAtt, BindingFlags)
	End Function
	Public Shared Function GetProperties_Fuer_Attribute(Of Attribut As Attribute)(Type As Type, Optional ByVal BindingFlags As System.Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public) As Reflection.PropertyInfo()
		Dim TypeAtt = GetType(Attribut)
		Return GetProperties_Fuer_Attribute(Type, TypeAtt, BindingFlags)
	End Function
	''' <summary>
	''' GetCustomAttributes is called with inherit False, so only attributes placed directly on this
	''' property declaration count. Subclasses of Typ_Attribut also match. The result keeps
	''' GetProperties order.
	''' </summary>
	Public Shared Function GetProperties_Fuer_Attribute(Typ_Objekt As Type, Typ_Attribut As Type, Optional ByVal BindingFlags As System.Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public) As Reflection.PropertyInfo()
		Dim L As New List(Of Reflection.PropertyInfo)
		Dim props = Typ_Objekt.GetProperties(BindingFlags)
		For Each p In props
			Dim Attributes = p.GetCustomAttributes(Typ_Attribut, False)
			If 0 < Attributes.Length Then
				L.Add(p)
			End If
		Next
		Return L.ToArray
	End Function


	Public Shared Function GetProperties_Fuer_AttributeMitAtt(Of tOb, tAttribut As Attribute)(Optional ByVal BindingFlags As System.Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public) As Lists.PropertyInfo_Attr_Lst(Of tAttribut)
		Return GetProperties_Fuer_AttributeMitAtt(Of tAttribut)(GetType(tOb), BindingFlags)
	End Function
	''' <summary>
	''' Builds the untyped list, then casts each stored attribute to tAttribut. The cast holds
	''' because every entry was found by searching for that attribute type.
	''' </summary>
	Public Shared Function GetProperties_Fuer_AttributeMitAtt(Of tAttribut As Attribute)(TypObject As Type, Optional ByVal BindingFlags As System.Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public) As Lists.PropertyInfo_Attr_Lst(Of tAttribut)
		Dim B = GetProperties_Fuer_AttributeMitAtt(TypObject, GetType(tAttribut), BindingFlags)
		Dim L As New Lists.PropertyInfo_Attr_Lst(Of tAttribut)

		For Each E In B
			L.Add_PiAtt(E.PropertyInfo, DirectCast(E.Attribut, tAttribut))
		Next
		Return L
	End Function
	''' <summary>
	''' Adds one entry per attribute instance, so a property with an attribute applied twice
	''' (AllowMultiple) appears twice.
	''' </summary>
	Public Shared Function GetProperties_Fuer_AttributeMitAtt(Typ_Objekt As Type, Typ_Attribut As Type, Optional ByVal BindingFlags As System.Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public) As Lists.PropertyInfo_Attr_Lst
		Dim L As New Lists.PropertyInfo_Attr_Lst
		Dim props = Typ_Objekt.GetProperties(BindingFlags)
		For Each p In props
			Dim Attributes = p.GetCustomAttributes(Typ_Attribut, False)
			If 0 < Attributes.Length Then
				For Each Att In Attributes
					L.Add_PA(p, DirectCast(Att, Attribute))
				Next
			End If
		Next
		Return L
	End Function

	Public Shared Function GetPropertyNames(Of T)(Optional ByVal BindingFlags As System.Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public, Optional ByVal MitBaseClasses As Boolean = False) As List(Of String)
		Return GetPropertyNames(GetType(T), BindingFlags, MitBaseClasses)
	End Function
	''' <summary>
	''' GetProperties_ALL lists the starting type before its bases, and GetProperties already
	''' returns inherited public members. With MitBaseClasses, a property Id declared on Base
	''' therefore comes back from Derived and again from Base. Grouping by name keeps the first
	''' occurrence, which comes from the most-derived level.
	''' </summary>
	Public Shared Function GetPropertyNames(Typ_Objekt As Type, Optional ByVal BindingFlags As System.Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public, Optional ByVal MitBaseClasses As Boolean = False) As List(Of String)
		Dim L = GetProperties_ALL(Typ_Objekt, BindingFlags, MitBaseClasses)
		L = L.GroupBy(Function(P) P.Name).Select(Function(G) G.First).ToList
		Return L.GetNames
	End Function
	''' <summary>
	''' Without MitBaseClasses the loop runs once. With it, the loop climbs up to and including
	''' Object, and the result can hold the same property several times.
	''' </summary>
	Public Shared Function GetProperties_ALL(Typ_Objekt As Type, Optional ByVal BindingFlags As System.Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public, Optional ByVal MitBaseClasses As Boolean = False) As List(Of Reflection.PropertyInfo)
		Dim L As New List(Of Reflection.PropertyInfo)
		Dim type1 = Typ_Objekt
		While (type1 IsNot Nothing)
			Dim props = type1.GetProperties(BindingFlags)
			For Each Item In props
				L.Add(Item)
			Next
			If Not MitBaseClasses Then Exit While
			type1 = type1.BaseType
		End While
		Return L
	End Function
	''' <summary>
	''' Typed wrapper: the cast per entry is valid because the untyped search used
	''' GetType(tAttribut).
	''' </summary>
	Public Shared Function GetFields_Fuer_AttributeMitAtt(Of tAttribut As Attribute)(TypObject As Type, Optional ByVal BindingFlags As System.Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public) As Lists.FieldInfo_Attr_Lst(Of tAttribut)
		Dim B = GetFields_Fuer_AttributeMitAtt(TypObject, GetType(tAttribut), BindingFlags)
		Dim L As New Lists.FieldInfo_Attr_Lst(Of tAttribut)

		For Each E In B
			L.Add_PiAtt(E.FieldInfo, DirectCast(E.Attribut, tAttribut))
		Next
		Return L
	End Function
	Public Shared Function GetFields_Fuer_AttributeMitAtt(Of tOb, tAttribut As Attribute)(Optional ByVal BindingFlags As System.Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public) As Lists.FieldInfo_Attr_Lst(Of tAttribut)
		Dim B = GetFields_Fuer_AttributeMitAtt(GetType(tOb), GetType(tAttribut), BindingFlags)
		Dim L As New Lists.FieldInfo_Attr_Lst(Of tAttribut)

		For Each E In B
			L.Add_PiAtt(E.FieldInfo, DirectCast(E.Attribut, tAttribut))
		Next
		Return L
	End Function
	''' <summary>
	''' Fields are matched in the same way as properties above: inherit False, and one entry per
	''' attribute instance.
	''' </summary>
	Public Shared Function GetFields_Fuer_AttributeMitAtt(Typ_Objekt As Type, Typ_Attribut As Type, Optional ByVal BindingFlags As System.Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public) As Lists.FieldInfo_Attr_Lst
		Dim L As New Lists.FieldInfo_Attr_Lst
		Dim Fields = Typ_Objekt.GetFields(BindingFlags)
		For Each F In Fields
			Dim Attributes = F.GetCustomAttributes(Typ_Attribut, False)
			If 0 < Attributes.Length Then
				For Each Att In Attributes
					L.Add(F, DirectCast(Att, Attribute))
				Next
			End If
		Next
		Return L
	End Function
	''' <summary>
	''' Searches only the assembly that declares baseType; types in other assemblies that derive
	''' from it are not found.
	''' </summary>
	Public Shared Function GetDerivedTypes(baseType As Type, NurAbgeleitet As Boolean, NurNichtAbstract As Boolean) As List(Of Type)
		Dim assembly = System.Reflection.Assembly.GetAssembly(baseType)
		Return GetDerivedTypes(baseType, assembly, NurAbgeleitet, NurNichtAbstract)
	End Function

	Public Shared Function GetFirstAttribute(Of tAtt As Attribute)(Type As Type) As tAtt
		Return Type.GetFirstCustomAttribute(Of tAtt)(True)
	End Function
	Public Shared Function GetDerivedTypes(baseType As Type, assembly As Reflection.Assembly) As List(Of Type)
		Return GetDerivedTypes(baseType, assembly, False, False)
	End Function
	''' <summary>
	''' IsAssignableFrom also accepts baseType itself and, when baseType is an interface, every type
	''' implementing it. NurAbgeleitet drops baseType itself. NurNichtAbstract drops abstract
	''' classes and also interfaces, since they are abstract. Assembly.GetTypes throws
	''' ReflectionTypeLoadException if some types cannot be loaded.
	''' </summary>
	Public Shared Function GetDerivedTypes(baseType As Type, assembly As Reflection.Assembly, NurAbgeleitet As Boolean, NurNichtAbstract As Boolean) As List(Of Type)

		Dim types = assembly.GetTypes()
		Dim L As New List(Of Type)

		For i = 0 To types.Length - 1
			If baseType.IsAssignableFrom(types(i)) Then
				Dim E As Boolean = True
				If NurAbgeleitet Then
					E = E And Not (types(i) Is baseType)
				End If
				If NurNichtAbstract Then
					E = E And (Not types(i).IsAbstract)
				End If

				If E Then L.Add(types(i))
			End If
		Next
		Return L

	End Function


	''' <summary>
	''' Nothing or identical arguments give False. If neither type is generic, Type.IsSubclassOf
	''' decides. A generic baseType is reduced to its definition, so any constructed form matches.
	''' For example, with MyList inheriting List(Of String), baseType List(Of Integer) becomes
	''' List(Of T). The walk starts at MyList's BaseType, reduces List(Of String) to List(Of T) and
	''' returns True. Only the base-class chain is walked, never interfaces, and the walk stops at
	''' Object.
	''' </summary>
	Public Shared Function IsSubclassOf(type As Type, baseType As Type) As Boolean
		Dim blnOK As Boolean = True

		If type Is Nothing OrElse baseType Is Nothing OrElse
					type Is baseType Then
			blnOK = False

		Else

			If baseType.IsGenericType = False Then

				If type.IsGenericType = False Then
					Return type.IsSubclassOf(baseType)

				End If
			Else
				baseType = baseType.GetGenericTypeDefinition
			End If

		End If
		If blnOK Then
			type = type.BaseType
			Dim objectType As Type = GetType(Object)

			' A generic ancestor is compared by its definition, so List(Of String) counts as
			' List(Of T).
			Do Until type Is objectType OrElse type Is Nothing
				Dim curType As Type
				If type.IsGenericType Then _
						curType = type.GetGenericTypeDefinition _
            Else curType = type

				If curType Is baseType Then
					Return True
				End If

				type = type.BaseType

			Loop
		End If
		Return False
	End Function
	''' <summary>
	''' Collects each level's fields by recursing to every base. With the default flags, GetFields
	''' on a derived type also returns inherited non-private fields. A protected field of Base can
	''' therefore appear once from Derived and again from Base. Private base fields appear once,
	''' from their own level.
	''' </summary>
	Public Shared Function GetFields_All(T As Type, Optional ByVal BF As Reflection.BindingFlags =
										 Reflection.BindingFlags.Public _
									 Or Reflection.BindingFlags.NonPublic _
									 Or Reflection.BindingFlags.Instance) As List(Of Reflection.FieldInfo)
		Dim L As New List(Of Reflection.FieldInfo)
		L.AddRange(T.GetFields(BF))
		If T.BaseType IsNot Nothing Then
			L.AddRange(GetFields_All(T.BaseType, BF))
		End If
		Return L
	End Function
	''' <summary>
	''' Returns the first match starting from the most-derived type. The recursion is needed because
	''' a private field of a base class is not visible through GetField on the derived type.
	''' </summary>
	Public Shared Function GetField_All(T As Type, Fieldname As String, Optional ByVal BF As Reflection.BindingFlags =
										 Reflection.BindingFlags.Public _
									 Or Reflection.BindingFlags.NonPublic _
									 Or Reflection.BindingFlags.Instance) As Reflection.FieldInfo
		Dim FField = T.GetField(Fieldname, BF)
		If FField Is Nothing Then
			If T.BaseType IsNot Nothing Then
				FField = GetField_All(T.BaseType, Fieldname, BF)
			End If
		End If
		Return FField
	End Function
	''' <summary>
	''' The field must exist somewhere in the chain, otherwise FField is Nothing and
	''' GetValue throws.
	''' </summary>
	Public Shared Function GetNonePublicFieldObject(obj As Object, Fieldname As String, Optional ByVal BF As Reflection.BindingFlags =
										 Reflection.BindingFlags.NonPublic _
									 Or Reflection.BindingFlags.Instance) As Object
		Dim Typ = obj.GetType
		Dim FField = GetField_All(Typ, Fieldname, BF)
		Return FField.GetValue(obj)
	End Function
	''' <summary>
	''' A field matches when its declared type implements an interface with the same simple Name, so
	''' the namespace is not compared. A matching field whose value is Nothing is still added.
	''' </summary>
	Public Shared Function GetAllFieldsWithInterface(Of InterfaceToFind)(ObjToCheck As Object, Optional ByVal BF As Reflection.BindingFlags = Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) As List(Of InterfaceToFind)
		' mit Interface im Sinne von ein (Benutzer-)Typ kann vom Interface: System.Data.IDbCommand ableiten
		Dim iName = GetType(InterfaceToFind).Name

		Dim FS = ObjToCheck.GetType.GetFields(BF)
		Dim L As New List(Of InterfaceToFind)

		For Each Item In FS
			Dim FoundInterface = Item.FieldType.GetInterface(iName)
			If FoundInterface IsNot Nothing Then
				Dim Obj = Item.GetValue(ObjToCheck)
				L.Add(CType(Obj, InterfaceToFind))

			End If
		Next
		Return L
	End Function
	''' <summary>
	''' Returns Nothing when no loaded assembly has that simple name. SingleOrDefault throws when
	''' more than one has it, for example the same assembly loaded twice.
	''' </summary>
	Public Shared Function GetAssemblyByName(name As String) As System.Reflection.Assembly
		Return AppDomain.CurrentDomain.GetAssemblies().
			   SingleOrDefault(Function(assembly) assembly.GetName().Name = name)
	End Function
	''' <summary>
	''' True when TypeToCheck can be assigned to a variable of obj's runtime type. For example, obj
	''' = New Object() with GetType(String) gives True.
	''' </summary>
	Public Shared Function IsObjectAssignableFrom(obj As Object, TypeToCheck As Type) As Boolean
		If obj Is Nothing Then Return False
		Return obj.GetType.IsAssignableFrom(TypeToCheck)
	End Function

	Public Shared Function IsObjectAssignableFrom(Of TypeToCheck)(obj As Object) As Boolean
		Return IsObjectAssignableFrom(obj, GetType(TypeToCheck))
	End Function
	Public Shared Function IsObjectAssignableTo(Of TypeToCheck)(obj As Object) As Boolean
		Return IsObjectAssignableTo(obj, GetType(TypeToCheck))
	End Function

	''' <summary>
	''' True when obj can be assigned to TypeToCheck. For example, "abc" with GetType(Object) gives
	''' True, and New Object() with GetType(String) gives False.
	''' </summary>
	Public Shared Function IsObjectAssignableTo(obj As Object, TypeToCheck As Type) As Boolean
		If obj Is Nothing Then Return False
		Return TypeToCheck.IsAssignableFrom(obj.GetType)
	End Function

	''' <summary>
	''' Climbs from type and stops before baseType. With DeclaredOnly, each level adds only its own
	''' fields, so nothing is duplicated. If type is baseType the list is empty. If baseType is not
	''' an ancestor, the loop reaches Nothing and the next GetFields call throws
	''' NullReferenceException.
	''' </summary>
	Public Shared Function GetFields(type As Type, baseType As Type, Optional ByVal BindingFlags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.DeclaredOnly) As List(Of System.Reflection.FieldInfo)
		Dim L As New List(Of Reflection.FieldInfo)
		Do While type IsNot baseType
			L.AddRange(type.GetFields(BindingFlags))
			type = type.BaseType
		Loop

		Return L
	End Function
#End Region
#Region "Default Values"

	''' <summary>
	''' Assigns DefaultValueAttribute.Value to each property that has the attribute. A property with
	''' the attribute but no setter makes SetValue throw.
	''' </summary>
	Public Shared Sub SetAllDefaultValuesLautAttribut(Ob As Object, Optional ByVal BindingFlags As System.Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public)
		Dim Typ = Ob.GetType
		Dim pis = Typ.GetProperties(BindingFlags)
		For Each pi In pis
			Dim Att = pi.GetFirstCustomAttribute(Of ComponentModel.DefaultValueAttribute)(True)
			If Att IsNot Nothing Then
				pi.SetValue(Ob, Att.Value)
			End If
		Next

	End Sub
	''' <summary>
	''' Every property found with Tatt receives the same Value, Nothing unless one is given.
	''' </summary>
	Public Shared Sub SetValueToAllPropertieWithAttribut(Of Tatt As Attribute)(Ob As Object,
																			   Optional ByVal Value As Object = Nothing,
																			   Optional ByVal BindingFlags As System.Reflection.BindingFlags =
																			   Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public,
																			   Optional ByVal AuchInherit As Boolean = True)
		Dim Typ = Ob.GetType
		Dim pis = Typ.GetProperties(BindingFlags)
		For Each pi In pis
			Dim Att = pi.GetFirstCustomAttribute(Of Tatt)(AuchInherit)

			If Att IsNot Nothing Then
				pi.SetValue(Ob, Value)
			End If
		Next

	End Sub
	''' <summary>
	''' AuchInherit is passed as MitBaseClasses, and duplicate names are reduced to the most-derived
	''' property before the name-value text is built.
	''' </summary>
	Public Shared Function GetTextNameValueLst(Ob As Object, Optional ByVal BindingFlags As System.Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public, Optional ByVal AuchInherit As Boolean = True, Optional ByVal SeparatorProps As String = vbCrLf) As String
		Dim T = Ob.GetType
		Dim L = GetProperties_ALL(T, BindingFlags, AuchInherit)
		L = L.GroupBy(Function(P) P.Name).Select(Function(G) G.First).ToList
		Return L.GetTextNameValues(Ob, SeparatorProps)
	End Function
#End Region
	''' <summary>
	''' Only public constructors are considered. Each one is stored with its parameter count, and
	''' the entry with the largest count is returned.
	''' </summary>
	Public Shared Function Hole_Constructor_MitMeistenParametern(TypeObject As Type) As Reflection.ConstructorInfo
		Dim CtAR = TypeObject.GetConstructors
		Dim DL As New Lists.DoubleObjectList(Of Reflection.ConstructorInfo)
		For Each Ct In CtAR
			DL.Add(Ct, Ct.GetParameters.Count)
		Next
		Dim D = DL.GetItemWithMaxValue(Function(x) x.Value)
		Return D.Object
	End Function

	Public Shared Function GetInstance(Of T)() As T
		Return CType(GetInstanceOfType(GetType(T)), T)
	End Function
	''' <summary>
	''' The empty argument array selects a public parameterless constructor. Activator throws
	''' MissingMethodException when the type has none.
	''' </summary>
	Public Shared Function GetInstanceOfType(TypeObject As Type) As Object
		Dim Params As Object() = {}
		Return Activator.CreateInstance(TypeObject, Params)
	End Function

	''' <summary>
	''' A reusable list of matched pairs. SetValue1To2 copies obj1 into obj2 for every pair, and
	''' SetValue2To1 does the reverse.
	''' </summary>
	Public Class PropertyInfo2List(Of T1, T2)
		Inherits List(Of PropertyInfo2(Of T1, T2))

		Public Sub SetValue2To1(obj1 As T1, obj2 As T2)
			For Each PI In Me
				PI.SetValue2To1(obj1, obj2)
			Next
		End Sub
		Public Sub SetValue1To2(obj1 As T1, obj2 As T2)
			For Each PI In Me
				PI.SetValue1To2(obj1, obj2)
			Next
		End Sub
		''' <summary>
		''' Walking backwards means RemoveAt only shifts items that have already been checked.
		''' Removing index 3 of 5 leaves indices 0 to 2 in place for the next steps.
		''' </summary>
		Public Sub RemoveNotWritableT1Items()
			Dim LastIndex = Me.Count - 1
			For i = LastIndex To 0 Step -1
				Dim PI = Me(i)
				If Not PI.Property1.CanWrite Then
					Me.RemoveAt(i)
				End If
			Next
		End Sub
	End Class
	Public Class PropertyInfo2List
		Inherits List(Of PropertyInfo2)
		Public Sub SetValue2To1(obj1 As Object, obj2 As Object)
			For Each PI In Me
				PI.SetValue2To1(obj1, obj2)
			Next
		End Sub
		Public Sub SetValue1To2(obj1 As Object, obj2 As Object)
			For Each PI In Me
				PI.SetValue1To2(obj1, obj2)
			Next
		End Sub
	End Class
	''' <summary>
	''' The typed overloads only narrow the parameter types and forward to the untyped copy.
	''' </summary>
	Public Class PropertyInfo2(Of T1, T2)
		Inherits PropertyInfo2
		Public Overloads Sub SetValue1To2(obj1 As T1, obj2 As T2)
			Call MyBase.SetValue1To2(obj1, obj2)
		End Sub
		Public Overloads Sub SetValue2To1(obj1 As T1, obj2 As T2)
			Call MyBase.SetValue2To1(obj1, obj2)
		End Sub
	End Class
	''' <summary>
	''' Property1 belongs to the first object's type and Property2 to the second. Both SetValue
	''' methods take obj1 first, whatever the copy direction.
	''' </summary>
	Public Class PropertyInfo2
		Public ReadOnly Property PropertyName As String
			Get
				' The null-conditional makes an unfilled pair return Nothing from PropertyName and
				' ToString instead of throwing.
				Return Property1?.Name
			End Get
		End Property
		Public Property Property1 As Reflection.PropertyInfo
		Public Property Property2 As Reflection.PropertyInfo
		Public Overrides Function ToString() As String
			Return PropertyName
		End Function
		Public Sub SetValue1To2(obj1 As Object, obj2 As Object)
			Dim v = Property1.GetValue(obj1)
			Property2.SetValue(obj2, v)
		End Sub
		Public Sub SetValue2To1(obj1 As Object, obj2 As Object)
			Dim v = Property2.GetValue(obj2)
			Property1.SetValue(obj1, v)
		End Sub
	End Class
End Class
