' Runs DataAnnotations validation attributes against one property of a data object and shows the
' collected messages as the error text of a DevExpress editor. FromEdit looks the property up by
' data member in the cached column infos for the object's runtime type. It creates a helper only
' when that property has validation attributes. The constructor validates once at once, and the
' editor's Validating event validates again. Each run reads the value from the data object, not
' from the editor.
Imports System.ComponentModel.DataAnnotations
Imports System.Reflection
Imports DevExpress.XtraEditors
Imports DorraLor.Extensions

Namespace Helpers.Validation
    Public Class ValidateEditorHelper : Implements IDisposable
        Private WithEvents BaseEdit As BaseEdit
        Property DataSource As Object
        Property PropertyInfo As PropertyInfo
        Public ReadOnly Property ValueCurrent As Object
            Get
                ' The value comes from the bound object's property, not from the editor's text.
                ' DataSource must not be Nothing, so Validate must not run after Dispose.
                Return PropertyInfo.GetValue(DataSource)
            End Get
        End Property
        Private ValidationAttributeLst As List(Of ValidationAttribute)
        Public Sub New(DataSource As Object, BaseEdit As BaseEdit, PropertyInfo As PropertyInfo, ValidationAttributeColl As IEnumerable(Of ValidationAttribute))
            Me.DataSource = DataSource
            Me.BaseEdit = BaseEdit
            Me.PropertyInfo = PropertyInfo
            ' The attributes are copied into a private list, so later changes to the caller's
            ' collection do not affect validation.
            Me.ValidationAttributeLst = New List(Of ValidationAttribute)(ValidationAttributeColl)
            ' Validating in the constructor makes the error text show as soon as the helper
            ' exists.
            Me.Validate()
        End Sub
        Public Sub Validate()
            Dim NewValue = Me.ValueCurrent
            Dim ErrTxtVal As String = ""
            For Each ValidationAttr In ValidationAttributeLst
                Try
                    ' Attributes that need a context get one built over DataSource with MemberName
                    ' set; all other attributes are checked with only the property name.
                    If ValidationAttr.RequiresValidationContext Then
                        ' The context is built over DataSource, so attributes that need a context
                        ' see the data object as the object instance.
                        Dim ValidationContext As New ValidationContext(DataSource) With {.MemberName = PropertyInfo.Name}
                        ' Validate throws a ValidationException when the value fails, and the
                        ' Catch below handles it.
                        ValidationAttr.Validate(NewValue, ValidationContext)
                    Else
                        ValidationAttr.Validate(NewValue, PropertyInfo.Name)
                    End If
                Catch ex As Exception
                    ' Catching each failure lets the remaining attributes still run, so the
                    ' messages of all failing attributes can be collected.
                    ErrTxtVal.ThRef(ex.Message, ", ")
                End Try
            Next
            ' The error text is assigned on every run, so the result of a previous run is
            ' replaced.
            BaseEdit.ErrorText = ErrTxtVal
        End Sub

        Private Sub BaseEdit_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles BaseEdit.Validating
            ' e.Cancel is never set, so focus can leave the editor even when the value is invalid.
            Me.Validate()
        End Sub

        Public Shared Function FromEdit(DataSource As Object, BaseEdit As BaseEdit, DataMember As String) As ValidateEditorHelper
            ' No data object means no helper, and callers have to handle Nothing.
            If DataSource Is Nothing Then Return Nothing
            DataMember.RemoveCharsRef("!", False, True)
            Dim TypeColumnInfos = GlobalInfos.TypeColumnInfos.GetItemForType(DataSource.GetType)
            ' An unknown data member, or a property without validation attributes, also yields
            ' Nothing.
            If TypeColumnInfos.ColumnInfoDic.ContainsKey(DataMember) Then
                Dim ColumnInfo = TypeColumnInfos.ColumnInfoDic(DataMember)
                If ColumnInfo.ValidationAttributeColl.Count > 0 Then
                    Return New ValidateEditorHelper(DataSource, BaseEdit, ColumnInfo.PropertyInfo, ColumnInfo.ValidationAttributeColl)
                End If
            End If
            Return Nothing
        End Function

#Region "IDisposable Support"
        Private disposedValue As Boolean ' Fo feststellen, dass Dispose mehrere Aufrufe hat.

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                    ' Setting the WithEvents field to Nothing also detaches the Validating handler
                    ' from the editor.
                    Me.BaseEdit = Nothing
                    Me.DataSource = Nothing
                End If
            End If
            ' The flag is set on every call, so the references are released only on the first call
            ' with disposing True.
            Me.disposedValue = True
        End Sub

        ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster richtig zu implementieren.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Ändern Sie diesen Code nicht. Fügen Sie oben in Dispose(disposing As Boolean) Bereinigungscode ein.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class
End Namespace
