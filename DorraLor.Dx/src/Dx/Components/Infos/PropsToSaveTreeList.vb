' Keeps a TreeList's layout as a serialized CLayoutPropsTreeList in a byte array.
' PropsToSaveTreeList is the PropsToSave entry point and forwards both directions to
' CPropsTreeList. On save, CPropsTreeList builds a CLayoutPropsTreeList from the tree and
' serializes it into BLOB. On restore, it deserializes BLOB and applies the result to the tree.
Imports DevExpress.XtraTreeList
Imports DorraLor.Dx.Infos
Imports DorraLor.AutoLayoutProvider
Imports DorraLor.AutoLayoutProvider.Helpers
Imports DorraLor.AutoLayoutProvider.Infos
Imports DorraLor.Extensions
Namespace Dx.Components.Infos
  <Serializable>
  Public Class CPropsTreeList
    Property BLOB As Byte()
    Friend Sub DoComponentFrom(UseComponent As cUseComponent, TreeList As TreeList)
      Dim LayoutPropsTreeList As CLayoutPropsTreeList = New CLayoutPropsTreeList
      LayoutPropsTreeList.ComponentFrom(UseComponent, TreeList)
      ' Packing follows GlobalSettings.PackLayoutBlobs, and DoComponentTo reads BLOB back with
      ' that same setting.
      ExtensionsByteArray.FromSerializableObject(Me.BLOB, LayoutPropsTreeList, Global.DorraLor.AutoLayoutProvider.GlobalSettings.PackLayoutBlobs)
    End Sub
    Friend Sub DoComponentTo(UseComponent As cUseComponent, TreeList As TreeList)
      Dim tp As Type = GetType(CLayoutPropsTreeList)
      ' TryCast gives Nothing when the deserialized object is not a CLayoutPropsTreeList, and the
      ' tree is then left unchanged.
      Dim LayoutPropsTreeList As CLayoutPropsTreeList = TryCast(ExtensionsByteArray.ToSerializableObject(Me.BLOB, Global.DorraLor.AutoLayoutProvider.GlobalSettings.PackLayoutBlobs, En.ModeError.vbMException, tp), CLayoutPropsTreeList)
      If LayoutPropsTreeList IsNot Nothing Then
        LayoutPropsTreeList.ComponentTo(UseComponent, TreeList)
      End If
    End Sub
  End Class
  <Serializable>
  Public Class PropsToSaveTreeList
    Inherits PropsToSave
    Public Sub New()

    End Sub
    Private mPropsTreeList As CPropsTreeList
    Public Property PropsTreeList As CPropsTreeList
      Get
        If mPropsTreeList Is Nothing Then mPropsTreeList = New CPropsTreeList
        Return mPropsTreeList
      End Get
      Set(value As CPropsTreeList)
        mPropsTreeList = value
      End Set
    End Property

    Protected Overrides Sub DoComponentFrom(UseComponent As cUseComponent, Component As System.ComponentModel.Component)
      Dim GrdTreeList As TreeList = Component
      Me.PropsTreeList.DoComponentFrom(UseComponent, GrdTreeList)
    End Sub
    Protected Overrides Sub DoComponentTo(UseComponent As cUseComponent, Component As System.ComponentModel.Component)
      Dim GrdTreeList As TreeList = Component
      ' BeginUpdate and EndUpdate bracket the restore so the tree is not repainted for every
      ' change; Finally makes EndUpdate run even when restoring throws.
      GrdTreeList.BeginUpdate()
      Try
        Me.PropsTreeList.DoComponentTo(UseComponent, GrdTreeList)
      Catch ex As Exception
        Global.DorraLor.GlobalEvents.OnException(Component, ex)
      Finally
        GrdTreeList.EndUpdate()
      End Try
    End Sub
  End Class
End Namespace
