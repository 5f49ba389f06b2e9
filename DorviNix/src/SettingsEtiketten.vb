' Holds the options for finding labels. They are created lazily so the getter never returns
' Nothing, and the class can copy itself.
Imports DorraLor
Imports DorraLor.Helpers
Imports DorviNix.Helpers

<Serializable>
<ComponentModel.Description("Etiketten")>
Public Class SettingsEtiketten
    Inherits PropertyChangedBase


    Public Sub New()

    End Sub

    <ComponentModel.Description("Optionen für das Ermitteln von Etiketten")>
    Public Property OptionenErmitteln As EtikettenErmittelnArguments
        Get
            If _OptionenErmitteln Is Nothing Then
                _OptionenErmitteln = New EtikettenErmittelnArguments
            End If
            Return _OptionenErmitteln
        End Get
        Set(value As EtikettenErmittelnArguments)
            SetValue(_OptionenErmitteln, value)
        End Set
    End Property
    Private _OptionenErmitteln As EtikettenErmittelnArguments

    Public Function Clone() As SettingsEtiketten
        ' Delegates to FktBlob.CloneObj rather than MemberwiseClone, which SettingsExportDxf uses,
        ' so the depth of the copy depends on that helper.
        Return FktBlob.CloneObj(Me)
    End Function


End Class
