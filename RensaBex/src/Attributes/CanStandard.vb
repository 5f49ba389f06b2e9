Namespace Attributes

    ''' <summary>
    ''' the property can be used as Standard
    ''' or a value defined in IOptiObjects.SpecialInfos
    ''' </summary>
    <Serializable>
    <AttributeUsage(AttributeTargets.Property)>
    Public Class CanStandard
        Inherits Attribute

        Public Property Info As String

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Info names the value the property may take besides the standard; the parameterless
        ''' constructor leaves it Nothing.
        ''' </summary>
        Public Sub New(ByVal Info As String)
            MyBase.New()
            Me.Info = Info
        End Sub

        Public Property StandardValue As StandardValueEnum

        Public Sub New(ByVal StandardValue As StandardValueEnum)
            MyBase.New()
            Me.StandardValue = StandardValue
        End Sub
    End Class

End Namespace
