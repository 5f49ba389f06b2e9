' Shows a dialog in which the user ticks which parts of something get copied, one check box per
' entry. The caller fills Arg before the form's handle exists. On first handle creation a check
' box and layout item are built for each CopyInfo. On first load each box is handed with its
' CopyInfo to BindBaseEditToDataSource, and on Shown read-only boxes are enabled or disabled. OK
' sets Uebernommen and closes, after which the caller reads Uebernommen and the CopyInfo objects.
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraLayout
Imports DorraLor.Dx.Components
Imports DorraLor.Dx.Controls
Imports DorraLor.Extensions

Namespace Dx.Forms
    Public Class GetCopyDetailInfosForm

        Private Class BeList
            Inherits List(Of LayoutControlItem)
        End Class

        ''' <summary>
        ''' Lower bound for the client size, passed together with the layout root's minimum size to
        ''' GetMaxSize.
        ''' </summary>
        Private MinSize As New Size(260, 185)

        <Browsable(False)>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property Arg As New Arguments

        ''' <summary>
        ''' Stays False unless the dialog was closed through the OK button.
        ''' </summary>
        <Browsable(False)>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property Uebernommen As Boolean = False

        <Browsable(False)>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Private Property CreatedLcis As New List(Of LayoutControlItem)

        Private Sub Me_HandleCreatingFirstRuntime(Sender As Object, e As EventArgs) Handles Me.HandleCreatingFirstRuntime
            LayProv.DoSetzeZusatzInAlleItems(Arg.WasKopieren)
            InitEditors()
        End Sub

        Private Sub GetCopyDetailInfosForm_LoadFirstRuntime(sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime
            Text = $"{Arg.WasKopieren} kopieren"
            InitLoad()
        End Sub

        Private Sub InitEditors()
            ' Entries added to CopyInfoLst after the handle exists get no check box.
            For Each CopyInfo As CopyInfo In Arg.CopyInfoLst
                Dim CheckEdit As New CheckEdit With {
                    .Name = CopyInfo.Name,
                    .Text = CopyInfo.Caption,
                    .Checked = CopyInfo.Use,
                    .ReadOnly = CopyInfo.ReadOnly,
                    .Tag = CopyInfo
                }
                Dim Lci = New LayoutControlItem(lacMain, CheckEdit) With {
                    .TextVisible = False
                }

                LcgSelect.AddItem(Lci)
                CreatedLcis.Add(Lci)
            Next

            ClientSize = FktSizeF.GetMaxSize({MinSize, lacMain.Root.MinSize})
        End Sub

        Private Sub InitLoad()
            ' hier anfangsparameter holen
            For Each Lci As LayoutControlItem In CreatedLcis
                ' The cast holds because every item in CreatedLcis was created around a CheckEdit.
                Dim CheckEdit As CheckEdit = Lci.Control
                Dim CopyInfo As CopyInfo = CheckEdit.Tag

                BindBaseEditToDataSource(CheckEdit, CopyInfo, NameOf(CopyInfo.Use))
            Next
        End Sub

        Private Sub GetCopyDetailInfosForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
            DoSetEnable()
        End Sub

        Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
            Me.TrySub1(AddressOf DoButtonClick, sender, True, Nothing)
        End Sub

        Private Sub DoSetEnable()
            For Each Lci In CreatedLcis
                Dim CheckEdit As CheckEdit = Lci.Control

                ' Only read-only boxes change; with DisableReadOnlyFields False they stay enabled,
                ' so they are shown as usable but keep their fixed value.
                If CheckEdit.ReadOnly Then Lci.Enabled = Not Arg.DisableReadOnlyFields
            Next
        End Sub

        Private Sub DoButtonClick(Btn As Object)
            ValidateChildren()

            Dim GewaehlterButtonEntspricht As Boolean = True

            ' The flag is always True, so this reduces to Btn Is BtnOk; any other sender leaves
            ' the form open with Uebernommen unchanged.
            If GewaehlterButtonEntspricht = (Btn Is BtnOk) Then
                Uebernommen = True
                Close()
            End If
        End Sub

        Public Class Arguments
            Public Property CopyInfoLst As New CopyInfoLst
            Public Property WasKopieren As String
            ''' <summary>
            ''' Anzeige wird gemacht, aber nicht klickbar. Zum kopieren wird READ-Only zu copy enabled
            ''' </summary>
            Public Property DisableReadOnlyFields As Boolean

        End Class

        Public Class CopyInfoLst
            Inherits List(Of CopyInfo)

            ''' <summary>
            ''' Returns the new entry so the caller can keep it and read Use after the dialog
            ''' closes; Use defaults to True and ReadOnly to False.
            ''' </summary>
            Public Function Add(Name As String, Caption As String, Optional Use As Boolean = True, Optional [ReadOnly] As Boolean = False) As CopyInfo
                Dim Neu = New CopyInfo(Name, Use, Caption, [ReadOnly])
                MyBase.Add(Neu)
                Return Neu
            End Function

        End Class

        Public Class CopyInfo
            Implements Interfaces.IName

            Public Property Name As String Implements Interfaces.IName.Name
            Public Property Use As Boolean
            Public Property Caption As String
            Public Property [ReadOnly] As Boolean

            ''' <summary>
            ''' Parameter order differs from CopyInfoLst.Add: Use comes before Caption here.
            ''' </summary>
            Public Sub New(Name As String, Use As Boolean, Caption As String, [ReadOnly] As Boolean)
                Me.Name = Name
                Me.Use = Use
                Me.Caption = Caption
                Me.ReadOnly = [ReadOnly]
            End Sub

        End Class

    End Class
End Namespace
