Public Class FktRectangleF
	''' <summary>
	''' Erstellt ein System.Drawing.RectangleF aus den Double Parametern
	''' </summary>
	''' <param name="x">Left of the each one</param>
	''' <param name="y">Top of the each one</param>
	''' <param name="width">Width</param>
	''' <param name="height">Height</param>
	Public Shared Function FromDoubles(x As Double, y As Double, width As Double, height As Double) As Drawing.RectangleF
		Return New Drawing.RectangleF(CSng(x), CSng(y), CSng(width), CSng(height))
	End Function
End Class


Public Class FktSizeF
	''' <summary>
	''' Ermittelt die größte Höhe und weiteste Breite, die allerdings nicht in die selbe Zelle gehören.
	''' </summary>
	''' <param name="SizeLst">Liste die durchsucht wird</param>
	Public Shared Function GetMaxSizeF(SizeLst As IEnumerable(Of Drawing.SizeF)) As Drawing.SizeF
		Dim MaxSizeF As New Drawing.SizeF(Single.NegativeInfinity, Single.NegativeInfinity)
		For Each item In SizeLst
			MaxSizeF.Height = Math.Max(item.Height, MaxSizeF.Height)
			MaxSizeF.Width = Math.Max(item.Width, MaxSizeF.Width)
		Next
		Return MaxSizeF
	End Function

	''' <summary>
	''' Ermittelt die größte Höhe und weiteste Breite, die allerdings nicht in die selbe Zelle gehören.
	''' </summary>
	''' <param name="SizeLst">Liste die durchsucht wird</param>
	Public Shared Function GetMaxSize(SizeLst As IEnumerable(Of Drawing.Size)) As Drawing.Size
		Dim MaxSize As New Drawing.Size(Int32.MinValue, Int32.MinValue)
		For Each item In SizeLst
			MaxSize.Height = Math.Max(item.Height, MaxSize.Height)
			MaxSize.Width = Math.Max(item.Width, MaxSize.Width)
		Next
		Return MaxSize
	End Function
End Class
