' Removes later duplicates from a list in place, keeping each first occurrence, and reads a list's
' element type in two ways.
Imports System.Runtime.CompilerServices
Public Class FktIList
	''' <summary>
	''' Entfernt doppelte Einträge
	''' </summary>
	''' <remarks>Die doppelten Einträge werden aus der Quelle entfernt und als Liste zurückgegeben.</remarks>
	Public Shared Function RemoveDuplicates(ByRef TheList As IList) As IList
		Dim Removed As New List(Of Object)
		Dim Idx As Integer = 0
		While Idx < TheList.Count - 1
			Dim va = TheList(Idx)
			' Scanning backward lets RemoveAt leave unscanned indices unchanged. For example,
			' [a,b,a,c,b] becomes [a,b,c] and returns [a,b].
			For InnerIdx As Integer = TheList.Count - 1 To Idx + 1 Step -1
				Dim vb As Object = TheList(InnerIdx)
				If vb.Equals(va) Then
					TheList.RemoveAt(InnerIdx)
					Removed.Add(vb)
				End If
			Next
			Idx += 1
		End While
		Return Removed
	End Function
	Public Shared Function GetListType(ByVal obj As IList) As Type
		Return FktTypes.GetListType(obj.GetType())
	End Function
	Public Shared Function GetGenericTypeFromList(ByVal List As IList) As Type
		Dim TheType As Type = Nothing
		Dim types = List?.GetType.GenericTypeArguments
		' Returns Nothing for a null list or for a list type without generic arguments.
		If types?.Count > 0 Then TheType = types(0)
		Return TheType
	End Function
End Class
