' Lists every replacement key from ErsetzValueForTypeList in a grid, one row per key and object
' type. When the handle is first created, InitView builds the grid columns from ErsetzTextItem's
' properties. On first load the rows are collected into Texte and bound through BindingSource1.
' FocusedRow returns the row focused in GvTexts.
Imports DorraLor.Extensions
Imports galdaTix.Base.Replace
Imports IOptiObjectsExtensions
Imports System.ComponentModel.DataAnnotations
Imports DevExpress.XtraGrid.Views.Grid

Namespace Forms
Public Class ErsetzTexteForm

    Inherits DorraLor.Dx.Forms.fBaseDx

    Public Class ErsetzTextItem

        <Display(Name:="Key")>
        Public Property Key As String
        <Display(Name:="Beschreibung")>
        Public Property Description As String
        <Display(Name:="Objekt-Typ")>
        Public Property ObjectType As String

    End Class

    Private Property Texte As New List(Of ErsetzTextItem)

    Friend ReadOnly Property FocusedRow As ErsetzTextItem
        Get
            Return GvTexts.GetFocusedRow(Of ErsetzTextItem)
        End Get
    End Property

#Region "Init"

    Private Sub Me_HandleCreatingFirstRuntime(Sender As Object, e As EventArgs) Handles Me.HandleCreatingFirstRuntime
        InitView()
    End Sub

    Private Sub fErsetzTexte_LoadFirstRuntime(Sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime

        GvTexts.Init_Allow(False, False)

        Dim l As New ErsetzValueForTypeList
        l.Create()
        Dim AllErsetzValues = l.GetAllErsetzValues()
        For Each v In l
            For Each p In v.ErsetzValues
                Dim t As New ErsetzTextItem
                t.Key = p.Key
                t.ObjectType = v.ObjectTyp.ToString
                t.Description = p.Description
                ' Without a given description the Display name of the property is used, then the
                ' bare property name, so a property Kunde with neither shows "Kunde".
                If t.Description = "" Then
                    Dim attributeDisplay = p.PropertyInfo.GetFirstAttribute(Of DisplayAttribute)
                    If attributeDisplay IsNot Nothing Then
                        t.Description = attributeDisplay.GetName
                    End If
                    If t.Description = "" Then
                        t.Description = p.PropertyInfo.Name
                    End If
                End If
                Texte.Add(t)
            Next
        Next

        ' Bound once after all rows exist; a List raises no change events, so rows added later
        ' would not reach the grid.
        BindingSource1.DataSource = Texte

        GvTexts.Init_Allow(True, True)
    End Sub

    Private Sub InitView()
        Dim ColInfos = GvTexts.PopulateGridColumnsFromColumnInfos(Of ErsetzTextItem)
        GrdTexts.EmbeddedNavigator.RemoveEditButtons
    End Sub

#End Region

End Class
End Namespace
