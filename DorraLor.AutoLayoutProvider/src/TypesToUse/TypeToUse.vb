' Describes one supported component kind: the component Type it handles, the PropsToSave subclass
' that stores its layout, and a cUseComponent for it. Subclasses supply these values. The base
' creates the props object by reflection and decides whether a component type matches.
Imports DorraLor.AutoLayoutProvider.Helpers

Namespace TypesToUse
    Public MustInherit Class TypeToUse

        Public MustOverride ReadOnly Property TypeComponente() As Type
        Public MustOverride ReadOnly Property TypePropsToSave() As Type

        Public MustOverride Function GetUseComponent() As cUseComponent

        ''' <summary>
        '''     <para>
        ''' Default  = 100
        '''     </para>
        ''' </summary>
        Public Overridable ReadOnly Property SortIndex() As Integer
            Get
                Return 100
            End Get
        End Property


        Protected Sub New()
        End Sub

        Public Function CreateInstancePropsToSave() As Infos.PropsToSave
            ' TypePropsToSave must be a concrete PropsToSave subclass with a public parameterless
            ' constructor, or this call throws.
            Return DirectCast(Activator.CreateInstance(TypePropsToSave), Infos.PropsToSave)
        End Function
        Default Public ReadOnly Property IsTypeComponente(ByVal TypeComponente As Type) As Boolean
            Get
                ' IsAssignableFrom also matches derived types, so a MyForm class that inherits
                ' Form is handled by an entry whose TypeComponente is Form.
                Return Me.TypeComponente.IsAssignableFrom(TypeComponente)
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return TypeComponente.ToString
        End Function

    End Class
End Namespace
