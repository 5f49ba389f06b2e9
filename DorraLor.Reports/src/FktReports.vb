' Shared helpers for walking XtraReport structures: collecting controls from the control tree,
' collecting components from a report's ComponentStorage by type, testing for the root report, and
' reading the object produced by an ObjectDataSource through reflection.
Imports DevExpress.XtraReports.UI
Imports System.Reflection
Imports DevExpress.DataAccess.ObjectBinding
Imports DevExpress.DataAccess.Native.ObjectBinding
Imports DorraLor.Extensions

Public Class FktReports
  Public Shared Function GetAllControls(C As XRControl, SubControls As Boolean) As List(Of XRControl)
    Dim RetV As New List(Of XRControl)
    RetV.AddRange(GetAllControls(Of XRControl)(C, SubControls))
    Return RetV
  End Function

  ''' <summary>
  ''' Depth first, each parent comes before its children; C itself is never included, and Nothing
  ''' gives an empty list.
  ''' </summary>
  Public Shared Function GetAllControls(Of tControl As XRControl)(C As XRControl, SubControls As Boolean) As List(Of tControl)
    Dim RetV As New List(Of tControl)
    If C Is Nothing Then Return RetV
    For Each XRControl As XRControl In C.Controls
      If TypeOf XRControl Is tControl Then
        RetV.Add(DirectCast(XRControl, tControl))
      End If
      ' Children are visited whether or not their parent matched tControl.
      If SubControls Then
        RetV.AddRange(GetAllControls(Of tControl)(XRControl, SubControls))
      End If
    Next

    Return RetV
  End Function

  Public Shared Function GetAllComponents(Report As XtraReport, tComponent As Type) As List(Of ComponentModel.IComponent)
    Dim RetV As New List(Of ComponentModel.IComponent)
    For Each Component As ComponentModel.IComponent In Report.ComponentStorage
      ' IsAssignableFrom also accepts subclasses and implementations of tComponent.
      If tComponent.IsAssignableFrom(Component.GetType) Then RetV.Add(Component)
    Next
    Return RetV
  End Function

  Public Shared Function GetAllComponents(Of tComponent As ComponentModel.IComponent)(Report As XtraReport) As List(Of tComponent)
    Dim lst = GetAllComponents(Report, GetType(tComponent))
    Return lst.ToListOfT(Of tComponent)
  End Function

  Public Shared Function IsRootReport(XrReport As XtraReport) As Boolean
    If XrReport IsNot Nothing Then
      ' Or does not short-circuit, so RootReport is read twice. A report counts as root when it is
      ' its own root or when it has no root.
      If XrReport Is XrReport.RootReport Or XrReport.RootReport Is Nothing Then
        Return True
      End If
    End If
    Return False
  End Function

  Public Shared Function GetDataSourceInstance(Of tResult)(ObjectDataSource As ObjectDataSource) As tResult
    ' The Object result is converted to tResult on return.
    Return GetDataSourceInstance(ObjectDataSource)
  End Function
  Public Shared Function GetDataSourceInstance(ObjectDataSource As ObjectDataSource) As Object
    ' Result is not public, so it is read through reflection as a ResultTypedList; element 0 is
    ' what gets returned.
    Dim ResultProp As PropertyInfo = GetType(ObjectDataSource).GetProperty("Result", BindingFlags.NonPublic Or BindingFlags.Instance)
    Dim ResultTypedList As ResultTypedList = ResultProp.GetValue(ObjectDataSource)
    Return ResultTypedList(0)
  End Function
End Class
