' Builds the catalogue of placeholder keys that can be replaced in texts, and carries out the
' replacement. ErsetzValueForTypeList holds one ErsetzValueForType per object kind: a general
' entry with a line-break key, and one entry for each object class whose public properties carry
' VarInfoAttribute. Each key combines the class's VarInfoClassAttribute name with the property's
' name. Replacement offers every supplied object to every entry; an entry acts only on objects of
' its own class or a subclass, while the general entry acts on any object and on Nothing.
' Init_PropertyInfos rebinds stored keys to reflected properties.
Imports System.ComponentModel
Imports RensaBex.Attributes
Imports galdaTix.CO
Imports galdaTix.Intern.CDO_1
Imports galdaTix.Intern.Tools
Imports RensaBex
Imports IOptiObjects
Imports DorraLor.Extensions
Imports galdaTix.Intern.Args


Namespace Base.Replace
Public Class ErsetzValueForTypeList
	Inherits List(Of ErsetzValueForType)


	Public Sub New()

	End Sub

	Public Sub Create()
		Dim Item As ErsetzValueForType

		Item = New ErsetzValueForType(ObjectTyp.Allgemein, Nothing)
		Me.Add(Item)
		' The general entry has no object type. Its single key "[$]" gets vbCrLf as its value, so
		' it stands for a line break.
		Item.ErsetzValues.Add_OB("[$]", TypFormatEnum.Zeilenumbruch, "Zeilenumbruch").Value = vbCrLf

		Add_OB(Of OptiObjects.SourceBlanc)(ObjectTyp.SourceBlanc)
		Add_OB(Of OptiObjects.SourceCut)(ObjectTyp.SourceCut)
		Add_OB(Of OptiObjects.Package)(ObjectTyp.Package)
		Add_OB(Of OptiObjects.ResultCut)(ObjectTyp.ResultCut)
		Add_OB(Of OptiObjects.Hole)(ObjectTyp.Hole)
		Add_OB(Of OptiObjects.ResultPosition)(ObjectTyp.ResultPosition)
		Add_OB(Of OptiObjects.Rest)(ObjectTyp.Rest)
		Add_OB(Of OptiObjects.GuillotineSnip)(ObjectTyp.GuillotineSnip)
		Add_OB(Of OptiObjects.GainInfo)(ObjectTyp.GainInfo)
	End Sub

	Friend Sub Add_OB(Of Tobj)(ObjectTyp As ObjectTyp)
		Dim ObjectType = GetType(Tobj)
		Dim ListAttrib = ObjectType.GetCustomAttributes(GetType(VarInfoClassAttribute), False)
		' A class without VarInfoClassAttribute gets no entry at all, so none of its properties
		' can be replaced.
		If ListAttrib Is Nothing Then Exit Sub
		If ListAttrib.Length = 0 Then Exit Sub

		Dim Attrib = DirectCast(ListAttrib(0), VarInfoClassAttribute)
		Dim ClassKey = Attrib.VarName

		Dim Item2 = New ErsetzValueForType(ObjectTyp, ObjectType)
		Me.Add(Item2)

		' Only public instance properties marked with VarInfoAttribute are collected. Each one
		' becomes a value whose key joins the class key and the property's own VarName through
		' Get_KeyName.
		Dim Pis = DorraLor.FktClasses.GetProperties_Fuer_AttributeMitAtt(Of Tobj, VarInfoAttribute)(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public)
		For Each Pi In Pis
			Dim Type = ""
			Dim KeyName = Get_KeyName(ClassKey, Pi.Attribut.VarName)
			Item2.ErsetzValues.Add_OB(KeyName, Pi.Attribut, Pi.PropertyInfo)
		Next
	End Sub


	''' <summary>
	''' Linear search that returns the first entry of the given kind, or Nothing. Because this is
	''' the default property, indexing the list with an ObjectTyp value calls it instead of the
	''' inherited integer indexer.
	''' </summary>
	Default Public ReadOnly Property ItemBy_ObjectTyp(ObjectTyp As ObjectTyp) As ErsetzValueForType
		Get
			For Each Res In Me
				If Res.ObjectTyp = ObjectTyp Then Return Res
			Next
			Return Nothing
		End Get
	End Property

	''' <summary>
	''' Entries are joined with vbCrLf between them and none after the last. Each entry contributes
	''' its kind name followed by its keys.
	''' </summary>
	Public Function Get_Text() As String
		Dim Res As String = ""
		For I = 0 To Me.Count - 1
			If I > 0 Then Res &= vbCrLf
			Dim Item = MyBase.Item(I)
			Res &= Item.Get_Text()
		Next
		Return Res
	End Function

	''' <summary>
	''' Every object is run against every entry, and the entries decide for themselves which objects
	''' they handle.
	''' </summary>
	Friend Sub DO_Replace_Text(Args_ReplaceText As CArgs_ReplaceText, ParamArray ObjectMitValuesList() As Object)
		For Each ObjectMitValues In ObjectMitValuesList
			DO_Replace_Text1(Args_ReplaceText, ObjectMitValues)
		Next
	End Sub

	''' <summary>
	''' Each entry runs inside its own Try, so an exception from one entry is caught here instead of
	''' reaching the caller.
	''' </summary>
	Private Sub DO_Replace_Text1(Args_ReplaceText As CArgs_ReplaceText, ObjectMitValues As Object)
		For Each Item As ErsetzValueForType In Me
			Try
				Item.DO_Replace_Text(Args_ReplaceText, ObjectMitValues)
			Catch ex As Exception
				Stop
			End Try
		Next
	End Sub

	Public Sub Init_PropertyInfos()
		For Each Item As ErsetzValueForType In Me
			Item.Init_PropertyInfos()
		Next
	End Sub

	''' <summary>
	''' Visits every value of every entry and lets it set its standard format from the given
	''' appearances. Init_Formate below walks the same values with Init_Format.
	''' </summary>
	Public Sub Init_Standard_Formate(Appearances As Appearances)
		For Each Item As ErsetzValueForType In Me
			For Each ErsetzValue In Item.ErsetzValues
				ErsetzValue.Init_Standard_Format(Appearances)
			Next
		Next
	End Sub

	Public Sub Init_Formate(Appearances As Appearances)
		For Each Item As ErsetzValueForType In Me
			For Each ErsetzValue In Item.ErsetzValues
				ErsetzValue.Init_Format(Appearances)
			Next
		Next
	End Sub

	''' <summary>
	''' Collects the values of all entries into one new list, in entry order.
	''' </summary>
	Public Function GetAllErsetzValues() As List(Of ErsetzValue)
		Dim Res As New List(Of ErsetzValue)
		For Each Item As ErsetzValueForType In Me
			Res.AddItemRange(Item.ErsetzValues)
		Next
		Return Res
	End Function
End Class

Public Class ErsetzValueForType
	Public ObjectTyp As galdaTix.Base.Replace.ObjectTyp
	Public Property ObjectType As Type
	Public ErsetzValues As New ErsetzValueList

	Public Sub New(ObjectTyp As galdaTix.Base.Replace.ObjectTyp, ObjectType As Type)
		Me.ObjectTyp = ObjectTyp
		Me.ObjectType = ObjectType
	End Sub

	Public Function Get_Text() As String
		Return Me.ObjectTyp.ToString & vbCrLf & ErsetzValues.Get_Text()
	End Function

	Friend Sub DO_Replace_Text(Args_ReplaceText As CArgs_ReplaceText, OB_mit_Values As Object)

		' Example: a Nothing object reaches only the general entry. A Package instance passes the
		' Package entry by exact type, and a subclass of Package passes through IsSubclassOf. A
		' SourceCut instance is skipped by the Package entry, while the general entry passes every
		' object.
		If OB_mit_Values Is Nothing Then
			If ObjectTyp <> ObjectTyp.Allgemein Then Exit Sub
		Else
			Dim Type = OB_mit_Values.GetType()
			If OB_mit_Values.GetType() IsNot Me.ObjectType Then
				If ObjectTyp <> ObjectTyp.Allgemein Then
					If Not Type.IsSubclassOf(Me.ObjectType) Then
						' ist nicht spezifiziert und nicht der richtige Typ
						Exit Sub
					End If
				End If
			End If
		End If

		For Each EV In ErsetzValues
			EV.DO_Replace_Text(Args_ReplaceText, OB_mit_Values)
		Next
	End Sub


	Friend Sub Init_PropertyInfos()
		' Expects ObjectType to carry VarInfoClassAttribute. The first one is read without a
		' check. The general entry has no ObjectType and no property to bind.
		If ObjectType Is Nothing Then Exit Sub
		Dim ListAttrib = ObjectType.GetCustomAttributes(GetType(VarInfoClassAttribute), False)
		Dim Attrib = DirectCast(ListAttrib(0), VarInfoClassAttribute)

		Dim VarInfoAttributeType = GetType(VarInfoAttribute)
		Dim PIs = ObjectType.GetProperties()
		For I = 0 To PIs.Length - 1
			Dim PI = PIs(I)
			Dim Attributes = PI.GetCustomAttributes(VarInfoAttributeType, True)
			If Attributes Is Nothing Then Continue For
			If Attributes.Length = 0 Then Continue For
			Dim Attribut = DirectCast(Attributes(0), VarInfoAttribute)
			Dim KeyName = Get_KeyName(Attrib.VarName, Attribut.VarName)
			' Only the first value with a matching key is bound. Values whose key matches no
			' property keep their previous PropertyInfo.
			For Each EV In ErsetzValues
				If KeyName = EV.Key Then
					EV.PropertyInfo = PI
					Exit For
				End If
			Next
		Next
	End Sub

	''' <summary>
	''' Gives, for example, "Package, Package", or "Allgemein, -" for the general entry that has no
	''' object type.
	''' </summary>
	Public Overrides Function ToString() As String
		Dim TypName As String
		If ObjectType Is Nothing Then
			TypName = "-"
		Else
			TypName = ObjectType.Name
		End If
		Return String.Format("{0}, {1}",
							   Me.ObjectTyp.ToString,
							   TypName
							   )

	End Function

End Class

<Serializable()>
Public Class ErsetzValueList
	Inherits List(Of ErsetzValue)

	Public Sub New()

	End Sub


	''' <summary>
	''' Linear search for the first value whose Key equals the argument. Returns Nothing when no key
	''' matches.
	''' </summary>
	Default Public ReadOnly Property ItemBy_EVKey(Key As String) As ErsetzValue
		Get
			For Each Res In Me
				If Res.Key = Key Then Return Res
			Next
			Return Nothing
		End Get
	End Property

	Public Function Add_OB(Key As String, VarTyp As TypFormatEnum, Description As String) As ErsetzValue
		Dim Res = New ErsetzValue
		Res.Init(Key, VarTyp, Description)
		Me.Add(Res)
		Return Res
	End Function

	''' <summary>
	''' The value takes its format type from the attribute and starts with an empty description.
	''' That description is replaced by the property's DescriptionAttribute text when one is
	''' present.
	''' </summary>
	Public Function Add_OB(Key As String, VarInfoAttribute As VarInfoAttribute, PropertyInfo As Reflection.PropertyInfo) As ErsetzValue
		Dim Item = Add_OB(Key, VarInfoAttribute.TypFormat, "")
		Item.VarInfoAttribute = VarInfoAttribute
		Item.PropertyInfo = PropertyInfo

		Dim ATT = PropertyInfo.GetFirstAttribute(Of DescriptionAttribute)()
		If ATT IsNot Nothing Then Item.Description = ATT.Description


		Return Item
	End Function

	Public Function Get_Text() As String
		Dim Res As String = ""
		For I = 0 To Me.Count - 1
			If I > 0 Then Res &= vbCrLf
			Dim Item = MyBase.Item(I)
			Res &= Item.Get_Text()
		Next
		Return Res
	End Function


	Friend Sub DO_Replace_Text(Args_ReplaceText As CArgs_ReplaceText, OB_mit_Values As Object)
		For Each Item As ErsetzValue In Me
			Item.DO_Replace_Text(Args_ReplaceText, OB_mit_Values)
		Next
	End Sub

	''' <summary>
	''' Orders values by Key with String.Compare, which is culture-sensitive. A Nothing key sorts
	''' before any other key.
	''' </summary>
	Public Sub Sort_For_Key()
		Me.Sort(New CSort_Key)
	End Sub
	Friend Class CSort_Key
		Implements IComparer(Of ErsetzValue)
		Public Function Compare(x As ErsetzValue, y As ErsetzValue) As Integer Implements IComparer(Of ErsetzValue).Compare
			Return String.Compare(x.Key, y.Key)
		End Function
	End Class


End Class

End Namespace
