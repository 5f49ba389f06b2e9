Public Class FktZahlen

    Public Shared Function IstGerade(Value As Integer) As Boolean
        ' Mod keeps the sign of the dividend (-3 Mod 2 = -1), so negative numbers are classified
        ' correctly.
        Return (Value Mod 2) = 0
    End Function

    Public Shared Function IstUnGerade(Value As Integer) As Boolean
        Return Not IstGerade(Value)
    End Function

    Public Shared Function Zahl_Ist_Zwischen_Von_Bis(Zahl As Integer, Von As Integer, Bis As Integer, AuchGleichVon As Boolean, AuchGleichBis As Boolean) As Boolean

        ' Each bound is inclusive or exclusive on its own. Zahl 5 in 5..10 is True only with
        ' AuchGleichVon. Von > Bis is always False.
        If (If(AuchGleichVon, Von <= Zahl, Von < Zahl)) AndAlso (If(AuchGleichBis, Zahl <= Bis, Zahl < Bis)) Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' Zahl2 10, Intervall 3: Beide gives 7..13, Davor 7..10, Danach 10..13. An unmatched Richtung
    ''' leaves 10..10.
    ''' </summary>
    Public Shared Function Zahl1_Ist_im_Intervall_um_Zahl2(Zahl1 As Integer, Zahl2 As Integer, Intervall As Integer, Richtung As En.Richtung, AuchGleichVon As Boolean, AuchGleichBis As Boolean) As Boolean

        Dim Von = Zahl2
        Dim Bis = Zahl2
        Select Case Richtung
            Case En.Richtung.Davor
                Von -= Intervall
            Case En.Richtung.Danach
                Bis += Intervall
            Case En.Richtung.Beide
                Von -= Intervall
                Bis += Intervall
        End Select

        Return Zahl_Ist_Zwischen_Von_Bis(Zahl1, Von, Bis, AuchGleichVon, AuchGleichBis)

    End Function

    Public Shared Function HoleLstIntegersVonBis(VonIncl As Integer, BisIncl As Integer) As Integer()

        ' The VB array bound is the upper index, so the size is BisIncl-VonIncl+1: 3..6 gives
        ' {3,4,5,6}. BisIncl one below VonIncl gives an empty array.
        Dim Result(BisIncl - VonIncl) As Integer
        Dim IdxResult As Integer = 0
        For IdxVon = VonIncl To BisIncl
            Result(IdxResult) = IdxVon
            IdxResult += 1
        Next

        Return Result

    End Function

    Public Shared Function HoleAnzahlNachkommastellen(Value As Double) As Integer
        ' Convert.ToDecimal rounds to 15 significant digits, so 0.1 counts as 1 place. NaN or
        ' values outside the Decimal range throw.
        Dim Dec = Convert.ToDecimal(Value)
        If Dec < 0 Then Dec = -Dec
        ' Negating clears the sign bit 31, so the shift leaves only the scale in bits 16-23:
        ' 12.345 gives 3.
        Return System.Decimal.GetBits(Dec)(3) >> 16
    End Function


    ''' <summary>
    ''' Berechnet eine Zufallszahl mit Incl_Von <= Zufallszahl < Excl_Bis
    ''' </summary>
    ''' <param name="Incl_Von"></param>
    ''' <param name="Excl_Bis"></param>
    ''' <returns></returns>
    Public Shared Function Zufallszahl(Incl_Von As Double, Excl_Bis As Double) As Double
        ' NextDouble lies in [0,1), so Excl_Bis itself is never reached.
        Return Random.NextDouble() * (Excl_Bis - Incl_Von) + Incl_Von
    End Function

    ''' <summary>
    ''' Berechnet eine Zufallszahl mit Incl_Von <= Zufallszahl < Excl_Bis
    ''' </summary>
    ''' <param name="Incl_Von"></param>
    ''' <param name="Excl_Bis"></param>
    ''' <returns></returns>
    Public Shared Function Zufallszahl(Incl_Von As Integer, Excl_Bis As Integer) As Integer
        ' Equal bounds return Incl_Von. Incl_Von > Excl_Bis throws.
        Return Random.Next(Incl_Von, Excl_Bis)
    End Function

    ''' <summary>
    ''' Berechnet eine Zufallszahl mit Incl_Von <= Zufallszahl <= Incl_Bis
    ''' </summary>
    ''' <param name="Incl_Von"></param>
    ''' <param name="Incl_Bis"></param>
    ''' <returns></returns>
    Public Shared Function ZufallszahlByte(Incl_Von As Byte, Incl_Bis As Byte) As Byte
        ' Incl_Bis + 1 is computed as Integer, so 255 gives 256 without Byte overflow. The result
        ' always fits a Byte.
        Return CByte(Random.Next(CInt(Incl_Von), CInt(Incl_Bis + 1)))
    End Function

    ''' <summary>
    ''' Shared by every Zufallszahl overload. Assigning a seeded Random makes the sequences
    ''' reproducible.
    ''' </summary>
    Public Shared Property Random As New Random

    ''' <summary>
    '''     Gibt value innerhalb der übergegebenen Intervallgrenzen zurück.
    ''' </summary>
    ''' <param name="value"></param>
    ''' <param name="MinValue">IncludingMin</param>
    ''' <param name="MaxValue">IncludingMax</param>
    ''' <returns></returns>
    Public Shared Function GetValueForMinMax(value As Integer, MinValue As Integer, MaxValue As Integer) As Integer
        ' Max runs before Min, so if MinValue > MaxValue the result is MaxValue: 5 with 10..8
        ' gives 8.
        value = Math.Max(value, MinValue)
        value = Math.Min(value, MaxValue)
        Return value
    End Function

    ''' <summary>
    '''     Prüf, ob value innerhalb der übergegebenen Intervallgrenzen liegt.
    '''     Wenn Nein, wird value auf die Grenzen korrigiert.
    ''' </summary>
    ''' <param name="value"></param>
    ''' <param name="MinValue"></param>
    ''' <param name="MaxValue"></param>
    ''' <returns>Wahr: Der Wert wurde verändert</returns>
    Public Shared Function CheckMinMax(ByRef value As Integer, MinValue As Integer, MaxValue As Integer) As Boolean
        Dim CheckValue = FktZahlen.GetValueForMinMax(value, MinValue, MaxValue)
        ' value is written back only when clamping changed it.
        Dim Result = Not (CheckValue = value)
        If Result Then value = CheckValue
        Return Result
    End Function

    Public Shared Sub Reihenfolge(ByRef value1 As Integer, ByRef value2 As Integer)
        ' Afterwards value1 <= value2.
        If value1 > value2 Then Tauschen(value1, value2)
    End Sub

    Public Shared Sub Tauschen(ByRef value1 As Integer, ByRef value2 As Integer)
        Dim Temp = value1
        value1 = value2
        value2 = Temp
    End Sub

End Class
