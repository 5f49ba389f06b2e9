' Holds one license entry as three strings (key, type name, value text) and turns it into typed
' values and user-facing text. GetValueType resolves the type name in the System namespace, and
' GetValueTyped parses ValueText with that type. The typed getters, GetTextUserValue and IsOk all
' go through these two methods. Shared properties hold the yes, no and no-limit texts, the date
' format and the separator, so changing them affects every instance.
Imports System.ComponentModel.DataAnnotations
Imports DorraLor.Attributes
Imports DorraLor.Extensions

Namespace Web
<Serializable> Public Class WebLicenseInfo

  ''' <summary>
  ''' These are process-wide; the German defaults read yes, no and "without limit".
  ''' </summary>
  Public Shared Property TextDefinedBoolean As String = "ja"
  Public Shared Property TextNotDefinedBoolean As String = "nein"
  Public Shared Property TextNotDefinedNumeric As String = "ohne Limit"
  Public Shared Property TextNotDefinedDate As String = "ohne Limit"
  Public Shared Property DateFormat As String = "dd.MM.yyyy"
  ''' <summary>
  ''' der Seperator, der zwischen Keys und Werten genutzt wird (und in den GetText(...) zurückgegeben wird)
  ''' </summary>
  Public Shared Property Separator As String = vbTab

#Region "Properties"
  <CheckSum>
  <Display(Name:="Lizenzname")>
  <Attr.Daten.GridColumnInfo(FixedWidth:=False)> Public Property LicenseKey As String
  <CheckSum>
  <Display(Name:="Typ")> Public Property ValueType As String
  <CheckSum>
  <Display(Name:="Wert", Description:="der Wert als Text")> Public Property ValueText As String
#End Region

  Public Overrides Function ToString() As String
    Return $"{LicenseKey} ({ValueType})='{ValueText}'"
  End Function

#Region "Holen der typisierten Werte"
  Public Function GetValueType() As Type
    GetValueType = FktTypes.GetTypeFromNameInNamespace(ValueType, "System")
  End Function
  Public Function GetValueTyped() As Object
    GetValueTyped = FktString.ValueFromText(ValueText, GetValueType(), Nothing, True)
  End Function
  Public Function GetValueTypedOfT(Of T)() As T
    ' Assigning the Object to T relies on Option Strict Off, so the conversion is checked only at
    ' runtime.
    GetValueTypedOfT = GetValueTyped()
  End Function
  Public Function GetValueInt() As Integer
    GetValueInt = GetValueTyped()
  End Function
  Public Function GetValueDbl() As Double
    GetValueDbl = GetValueTyped()
  End Function
  Public Function GetValueOaDate() As Date
    Dim Dbl = GetValueDbl()
    ' ValueText holds an OLE Automation date number, and FromOADate throws ArgumentException for
    ' values outside its range.
    GetValueOaDate = Date.FromOADate(Dbl)
  End Function
  Public Function GetValueBool() As Boolean
    GetValueBool = GetValueTyped()
  End Function
#End Region

#Region "GetText"
  Public Function GetTextUser() As String
    GetTextUser = $"{GetCaption()}{Separator}{GetTextUserValue()}"
  End Function
  Public Function GetTextUserValue() As String
    Dim Value As String = ""
    Dim Type As Type = GetValueType()
    Dim ValueT = GetValueTyped()
    ' Select Case True takes the first matching branch. For example, ValueType "Int32" with
    ' ValueText "-1" gives TextNotDefinedNumeric, "5" gives "5", and a type matching no branch
    ' returns ValueText unchanged.
    Select Case True
      Case Type.IsBoolean()
        Value = If(CType(ValueT, Boolean), TextDefinedBoolean, TextNotDefinedBoolean)
      Case Type.IsNumeric()
        Dim Dbl As Double = ValueT
        Value = If(Dbl < 0.0, TextNotDefinedNumeric, Dbl.ToString)
      Case Type.IsDate()
        Dim Dat As Date = ValueT
        If (FktDate.Datum_Ist_Zwischen(Dat, Co.StandardMinDate, Co.StandardMaxDate)) Then
          Value = TextNotDefinedDate
        Else
          Value = Dat.ToString(DateFormat)
        End If
      Case Else
        Return ValueText
    End Select

    Return Value
  End Function
  Public Function GetTextUserEmpty(Type As Type) As String
    Select Case True
      Case Type.IsBoolean()
        Return TextNotDefinedBoolean
      Case Type.IsNumeric()
        Return TextNotDefinedNumeric
      Case Type.IsDate()
        Return TextNotDefinedDate
      Case Else
        Return $"not defined: {Type.Name}"
    End Select
  End Function
  Public Overridable Function GetCaption() As String
    Return LicenseKey
  End Function
#End Region

#Region "Checks"
  Public Function IsOk(Condition As En.Dx.ConditionType, Value2 As Object) As Boolean
    ' The no-limit check comes first, so an unlimited entry passes without Condition or Value2
    ' being evaluated.
    If (IsOhneLimit()) Then Return True
    Return FktCheck.CheckCondition(Condition, GetValueTyped(), Value2)
  End Function

  Public Function IsOhneLimit() As Boolean
    Dim Type As Type = GetValueType()
    Select Case True
      ' Only integer types count here. A negative Double gives False, even though GetTextUserValue
      ' shows it as TextNotDefinedNumeric.
      Case Type.IsNumeric_Int()
        Return (GetValueTypedOfT(Of Integer)() < 0)
      Case Else
        Return False
    End Select
  End Function
#End Region

  ''' <summary>
  ''' The Separator parameter joins the lines, while each line still splits caption and value with
  ''' the shared Separator property.
  ''' </summary>
  Public Shared Function GetTextUser(WebLicenseInfoLst As IEnumerable(Of WebLicenseInfo), Separator As String) As String
    GetTextUser = ""
    For Each LicInfo In WebLicenseInfoLst
      GetTextUser.ThRef(LicInfo.GetTextUser(), Separator)
    Next
  End Function
End Class

End Namespace
