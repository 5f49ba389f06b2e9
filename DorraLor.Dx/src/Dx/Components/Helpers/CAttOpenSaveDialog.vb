' Holds the settings for a file or folder open/save dialog and lets a Windows Forms property grid
' and designer edit and persist them. COpenSaveInfo keeps the values. Its collapsed text comes
' from ToString. COpenSaveInfosConverter makes the object expandable in the grid and rebuilds it
' from edited sub-values through CreateInstance. For designer code, the converter emits an
' InstanceDescriptor that calls the constructor marked with Attributes.Standard.
Imports System
Imports System.ComponentModel
Imports DorraLor.Helpers

Namespace Dx.Components.Helpers
  <TypeConverter(GetType(COpenSaveInfosConverter))>
  Public Class COpenSaveInfo
    <Description("für Filemode und Foldermode")>
    Property [Titel] As String
    <DefaultValue(enMode.Open)>
    Property [Mode] As enMode = enMode.Open
    <Description("nur für Filemode")>
    Property [Filter] As String
    <Description("nur für Filemode")>
    Property [StandardErweiterung] As String
    <DefaultValue(False)>
    Property [Use] As Boolean = False
    <Description("nur für Filemode")>
    <DefaultValue(True)>
    Property [CheckFileExist] As Boolean = True
    <Description("nur für Foldermode")>
    <DefaultValue(True)>
    Property [ShowNewFolderButton] As Boolean = True
    <Description("wenn true - werden alle Buttons gelöscht und der File-Button erzeugt, sonst wird nach ButtonTag='FileAction' gesucht und wenn nicht vorhanden Button erzeugt")>
    <DefaultValue(True)>
    Property [ClearButtons] As Boolean = True

    ''' <summary>
    ''' Delegates to the full constructor with an empty title, Open mode, filter "alle Dateien|*.*",
    ''' extension "txt", all three flags True and Use False; these values match the DefaultValue
    ''' attributes above, so the property grid shows a fresh instance as unchanged.
    ''' </summary>
    Sub New()
      Me.New("", enMode.Open, "alle Dateien|*.*", "txt", True, True, True, False)
    End Sub
    ''' <summary>
    ''' ConvertTo finds this constructor by its Attributes.Standard marker to build the
    ''' InstanceDescriptor, so changing its parameters changes what designer-written code calls.
    ''' </summary>
    <Attributes.Standard>
    Sub New(Titel As String, Mode As enMode, Filter As String, StandardErweiterung As String, CheckFileExist As Boolean, ShowNewFolderButton As Boolean, ClearButtons As Boolean, Use As Boolean)
      Me.Titel = Titel
      Me.Mode = Mode
      Me.Filter = Filter
      Me.StandardErweiterung = StandardErweiterung
      Me.CheckFileExist = CheckFileExist
      Me.ShowNewFolderButton = ShowNewFolderButton
      Me.Use = Use
      Me.ClearButtons = ClearButtons
    End Sub


    ''' <summary>
    ''' Used as the collapsed text in the property grid via ConvertTo(String); with Use False it is
    ''' "-", otherwise extension "txt" and filter "alle Dateien|*.*" give "txt, alle Dateien|*.*".
    ''' </summary>
    Public Overrides Function ToString() As String
      Dim ret = "-"

      If Me.Use Then
        ret = Me.StandardErweiterung & ", " & Me.Filter
      End If

      Return ret
    End Function
  End Class
  Public Class COpenSaveInfosConverter
    Inherits ExpandableObjectConverter

    Public Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
      Return MyBase.CanConvertFrom(context, sourceType)
    End Function

    Public Overrides Function CanConvertTo(ByVal context As ITypeDescriptorContext, ByVal destinationType As Type) As Boolean
      ' Reporting InstanceDescriptor as a target lets the designer serializer request a
      ' constructor call for this object.
      If destinationType Is GetType(System.ComponentModel.Design.Serialization.InstanceDescriptor) Then
        Return True
      End If
      Return MyBase.CanConvertTo(context, destinationType)
    End Function

    ''' <summary>
    ''' No text is parsed: a COpenSaveInfo is returned as the same instance, and any other value,
    ''' Nothing included, yields a new default instance.
    ''' </summary>
    Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
      Dim ret As COpenSaveInfo = New COpenSaveInfo
      If value IsNot Nothing Then
        Dim t As Type = value.GetType

        Select Case True
          Case t Is GetType(COpenSaveInfo)
            ret = DirectCast(value, COpenSaveInfo)

        End Select
      End If

      Return ret
    End Function

    Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
      Dim ret As Object = Nothing
      Try
        Dim Obj As COpenSaveInfo = TryCast(value, COpenSaveInfo)
        If Obj IsNot Nothing Then
          If destinationType Is GetType(String) Then
            ret = Obj.ToString
          Else
            If destinationType Is GetType(System.ComponentModel.Design.Serialization.InstanceDescriptor) Then
              ' Finds the constructor carrying Attributes.Standard and hands it with the object to
              ' the helper that builds the descriptor.
              Dim Dcr As Reflection.ConstructorInfo = FktAttributes.Hole_Constructor_MitAttribute(Of Attributes.Standard)(GetType(COpenSaveInfo))
              ret = FktAttributes.Hole_InstanceDescriptor_Fuer_Vorh_OB(Dcr, Obj)
            End If
          End If
        End If
      Catch ex As Exception
        ' An exception is shown in a message box and not rethrown, leaving ret as Nothing.
        MsgBox("ConvertTo" & vbCrLf & ex.Message)
      End Try
      ' Whenever no result was built (another destination type, a value that is not COpenSaveInfo,
      ' or a caught exception), the base converter decides.
      ret = If(ret, MyBase.ConvertTo(context, culture, value, destinationType))
      Return ret
    End Function

    ''' <summary>
    ''' Called by the property grid when a sub-property is edited: it starts from a default instance
    ''' and copies the dictionary's values onto it, so keys the dictionary lacks keep constructor
    ''' defaults.
    ''' </summary>
    Public Overrides Function CreateInstance(ByVal context As ITypeDescriptorContext, ByVal propertyValues As System.Collections.IDictionary) As Object
      If propertyValues Is Nothing Then
        Throw New ArgumentNullException("propertyValues")
      End If

      Dim ret As New COpenSaveInfo

      FktAttributes.PropertyValues_To_OB(propertyValues, ret)

      Return ret
    End Function

    Public Overrides Function GetCreateInstanceSupported(ByVal context As ITypeDescriptorContext) As Boolean
      Return True
    End Function

    Public Overrides Function GetProperties(ByVal context As ITypeDescriptorContext, ByVal value As Object, ByVal attributes() As System.Attribute) As System.ComponentModel.PropertyDescriptorCollection
      ' The children shown are the value's own properties as reported by TypeDescriptor, filtered
      ' by the grid's attributes.
      Return TypeDescriptor.GetProperties(value, attributes)
    End Function

    Public Overrides Function GetPropertiesSupported(ByVal context As ITypeDescriptorContext) As Boolean
      Return True
    End Function

    Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
      Return MyBase.GetStandardValuesSupported(context)
    End Function
  End Class
End Namespace
