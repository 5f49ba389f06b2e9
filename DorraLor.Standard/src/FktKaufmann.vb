' Converts between net amounts, gross amounts and tax, with the rate given as a percentage.
Option Strict On
Public Class FktKaufmann
	Public Shared Function GetTaxValueFromNetto(Netto As Double, TaxPercent As Double) As Double
		Return Netto * TaxPercent / 100
	End Function
	Public Shared Function GetTaxValueFromBrutto(Brutto As Double, TaxPercent As Double) As Double
		Dim net = GetNettoFromBrutto(Brutto, TaxPercent)
		Return Brutto - net
	End Function

	Public Shared Function GetBruttoFromNetto(Netto As Double, TaxPercent As Double) As Double
		Return Netto * (1 + TaxPercent / 100)
	End Function
	Public Shared Function GetNettoFromBrutto(Brutto As Double, TaxPercent As Double) As Double
		' Dividing by 1 plus the rate recovers the net amount; for example, 119 at 19 gives 100.
		Return Brutto * 100 / (TaxPercent + 100)
	End Function
End Class
