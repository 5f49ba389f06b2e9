' Shows an optimisation result as a tree with a summary label above it. The tree's length and gain
' formats live in a lazily created DrawInfos_Tree, and changing either one sets IsPending. On
' refresh, the label is set first, and then a new DrawerTree draws Project into tv_Opti using
' those settings.
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports IOptiObjects
Imports DorraLor.Extensions
Imports galdaTix
Imports galdaTix.TREE

Namespace Controls
Public Class UcOptiTree

    Private _DrawInfosTree As DrawInfos_Tree
    ''' <summary>
    ''' Created on first use, then reused, so format changes persist across redraws.
    ''' </summary>
    Private ReadOnly Property DrawInfosTree As DrawInfos_Tree
        Get
            If _DrawInfosTree Is Nothing Then
                _DrawInfosTree = New DrawInfos_Tree
            End If
            Return _DrawInfosTree
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property FMT_Laengen As String
        Get
            Return DrawInfosTree.FMT_Laengen
        End Get
        Set(value As String)
            ' An unchanged value exits early, so IsPending is set only on a real change.
            If DrawInfosTree.FMT_Laengen = value Then Exit Property
            DrawInfosTree.FMT_Laengen = value
            IsPending = True
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property FMT_Gain As String
        Get
            Return DrawInfosTree.FMT_Gain
        End Get
        Set(value As String)
            If DrawInfosTree.FMT_Gain = value Then Exit Property
            DrawInfosTree.FMT_Gain = value
            IsPending = True
        End Set
    End Property

#Region "Overrides"

    Protected Overrides Sub DoRefreshReal()
        MyBase.DoRefreshReal()
        ' The tree is rebuilt only after the base refresh has run.
        Me.TrySub(AddressOf DoCreateTree)
    End Sub

#End Region

#Region "Private Methoden"

    Private Sub DoCreateTree()
        DoSetze_Text_Gesamt()

        Dim drw As New DrawerTree
        drw.DO_Draw(tv_Opti, Project, DrawInfosTree)
    End Sub

    Private Sub DoSetze_Text_Gesamt()
        ' "-" remains when Project or its Result is Nothing.
        Dim ret = "-"
        Dim R = Project?.Result
        If R IsNot Nothing Then
            With R
                ' Math.Round uses banker's rounding by default: 12.5 gives 12, while 12.6 gives
                ' 13.
                Dim Prozent = Math.Round(.GainInfos.GainInfo.GainProz)
                ret = $"{ .Packages.GetCountTotal} ({ .Packages.Count}), { galdaTix.mExtensions.R1(Prozent)}%"
            End With
        End If
        lbl_Gesamt.Text = ret
    End Sub

#End Region

End Class
End Namespace
