' Wraps the calculation Parameter object as an expandable settings entry and creates it lazily, so
' callers always get an instance.
Imports System.ComponentModel
Imports DorraLor.Attributes
Imports DorraLor.Helpers
Imports RensaBex.OptiObjects


Namespace Settings
    <Serializable>
    <CanSetDefaultValue>
    <ComponentModel.TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class SettingsParameter
        Inherits PropertyChangedBase

        Public Sub New()

        End Sub


        <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Content)>
        <ComponentModel.Description("alle Parameter für die Berechnung für Schriftart usw.")>
        Public Property Parameter As Parameter
            Get
                ' Also covers a Nothing assigned through the setter: the next read builds a new
                ' Parameter.
                If _Parameter Is Nothing Then
                    _Parameter = New Parameter
                End If
                Return _Parameter
            End Get
            Set(value As Parameter)
                SetValue(_Parameter, value)
            End Set
        End Property
        Private _Parameter As Parameter = Nothing
        ''' <summary>
        ''' Blank, so the collapsed row in a property grid shows no type name.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return ""
        End Function

    End Class
End Namespace
