Imports DevExpress.XtraEditors
Imports RensaBex.OptiObjects

Namespace Controls

    ''' <summary>
    ''' The editors for the bar settings (ParameterDim1) on the "Stangen" page of ucSettingsCalc;
    ''' each editor is named after the property it edits.
    ''' </summary>
    Public Class ucSettingsCalcDim1
        Inherits DorraLor.Dx.Controls.Base.ucBaseDx

        ''' <summary>
        ''' Fills the whole user control; the constructor places the three editors into its root
        ''' group, so this control shows no other editors.
        ''' </summary>
        Friend WithEvents LacDim1 As DorraLor.Dx.Controls.tLayoutControl
        Friend WithEvents SnipDirectionVer As RadioGroup
        Friend WithEvents CutsMinimalHeightToBeRest As SpinEdit
        Friend WithEvents SpaceBetweenCuts As SpinEdit
        ''' <summary>
        ''' Holds the three editors so the ParameterDim1 setter can hand them to the binding helper
        ''' together. It is filled once in the constructor and never changed.
        ''' </summary>
        Private ReadOnly Edits As List(Of BaseEdit)
        Private _ParameterDim1 As ParameterDim1

        Public Sub New()
            MyBase.New()
            LacDim1 = New DorraLor.Dx.Controls.tLayoutControl With {.Name = "LacDim1", .Dock = DockStyle.Fill}
            Controls.Add(LacDim1)
            SnipDirectionVer = New RadioGroup With {.Name = NameOf(ParameterDim1.SnipDirectionVer)}
            ' Each enum value becomes a radio item whose value is its integer and whose caption is
            ' its name with underscores turned into spaces.
            For Each V In [Enum].GetValues(GetType(IOptiObjects.DirectionVerEnum))
                SnipDirectionVer.Properties.Items.Add(New DevExpress.XtraEditors.Controls.RadioGroupItem(CInt(V), V.ToString.Replace("_", " ")))
            Next
            DorraLor.Dx.FktRadioGroup.Enum_Values_Auf_Items(Of IOptiObjects.DirectionVerEnum)(SnipDirectionVer)
            ' NameOf ties each editor name to a ParameterDim1 property name, so renaming that
            ' property renames the editor too.
            CutsMinimalHeightToBeRest = New SpinEdit With {.Name = NameOf(ParameterDim1.CutsMinimalHeightToBeRest)}
            SpaceBetweenCuts = New SpinEdit With {.Name = NameOf(ParameterDim1.SpaceBetweenCuts)}
            LacDim1.Root.AddItem("Reste ab Länge", CutsMinimalHeightToBeRest)
            LacDim1.Root.AddItem("Abstand zwischen Zuschnitten", SpaceBetweenCuts)
            LacDim1.Root.AddItem("Schnittanordnung", SnipDirectionVer)
            Edits = New List(Of BaseEdit) From {SnipDirectionVer, CutsMinimalHeightToBeRest, SpaceBetweenCuts}
        End Sub

        ''' <summary>
        ''' Hidden from the property grid and from designer serialization, so the designer never
        ''' writes a ParameterDim1 object into generated code.
        ''' </summary>
        <ComponentModel.Browsable(False)>
        <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property ParameterDim1 As ParameterDim1
            Get
                Return _ParameterDim1
            End Get
            Set(value As ParameterDim1)
                _ParameterDim1 = value
                ' Setting Nothing only clears the field and leaves the editors as they are; only a
                ' non-null object is bound to the editor list.
                If value IsNot Nothing Then DorraLor.Dx.FktBaseEdits.BindBaseEditsToObject(Edits, value)
            End Set
        End Property

    End Class

End Namespace
