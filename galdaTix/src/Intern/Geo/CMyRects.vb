Option Strict On
Imports galdaTix.Intern.Tools

Namespace Intern.Geo
  ''' <summary>
  '''   Liste aus Rechtecken
  ''' </summary>
  Public Class CMyRects : Inherits List(Of CMyRect)

#Region "ctor"

    ''' <summary>
    ''' ctor
    ''' </summary>
    Public Sub New()
      ' nur die Basis....
    End Sub

#End Region

#Region "Init"

    ''' <summary>
    ''' Tries every column count from 1 to AnzGes, with rows = ceil(AnzGes / columns). It keeps the
    ''' layout with the largest min(dXges / total part width, dYges / total part height). Ties keep
    ''' fewer columns, and Abstand plays no part in the choice.
    ''' </summary>
    Public Sub Init_Von_Ermitteln_Anz_hor_Vert(dXges As Single, dYges As Single, dX_Teil As Single, dY_Teil As Single,
                                               AnzGes As Integer,
                                               Abstand As Single,
                                               ByRef res_AnzHor As Integer, ByRef res_AnzVert As Integer,
                                               Liegend As Boolean)

      If Liegend Then
        Tauschen(dX_Teil, dY_Teil)
      End If

      Dim Anz_Vert As Integer
      Dim erg As Single
      erg = 0

      For anz_hor = 1 To AnzGes
        Dim anzT1 As Single = CSng(AnzGes / anz_hor)
        Anz_Vert = mExtensions.Int(anzT1)
        ' For example, 5 parts in 2 columns gives 2.5, rounded up to 3 rows.
        If Anz_Vert < anzT1 Then Anz_Vert += 1  ' kein exaktes ergebnis**

        Dim dXTeile As Single = anz_hor * dX_Teil
        Dim dYTeile As Single = Anz_Vert * dY_Teil
        Dim ergX As Single = dXges / dXTeile
        Dim ergY As Single = dYges / dYTeile
        Dim Zahl As Single = Minimum(ergX, ergY)
        If erg < Zahl Then
          erg = Zahl
          res_AnzHor = anz_hor
          res_AnzVert = Anz_Vert
        End If

      Next

#Region "Berechnen"

      ' With AnzGes 0 the list ends empty and the result counts stay as passed in.
      Me.Clear()
      If AnzGes = 0 Then
        Exit Sub
      End If

      Dim i As Integer = 0
      Dim BreiteZeichnen As Single
      Dim HoeheZeichnen As Single
      Dim X As Integer
      ' Cells stretch to fill the total size minus the gaps. For example, dXges 100, 3 columns and
      ' Abstand 5 give (100 - 10) / 3 = 30.
      BreiteZeichnen = (dXges - ((res_AnzHor - 1) * Abstand)) / res_AnzHor
      HoeheZeichnen = (dYges - (res_AnzVert - 1) * Abstand) / res_AnzVert

      ' Cells fill column by column, so the last column may be partly empty. Filling stops after
      ' AnzGes cells.
      For X = 0 To res_AnzHor - 1
        For Y As Integer = 0 To res_AnzVert - 1
          i += 1

          If i > AnzGes Then
            Exit Sub
          End If

          Dim iXStart As Single = ((BreiteZeichnen + Abstand) * X)
          Dim iYStart As Single = ((HoeheZeichnen + Abstand) * Y)

          Me.Add(New CMyRect(iXStart, iYStart, iXStart + BreiteZeichnen, iYStart + HoeheZeichnen))
        Next
      Next

#End Region

    End Sub


    ''' <summary>
    ''' Initialisiert die Boxen. Benötigt muss sein, immer die Größe Kenntlich zu machen, wie groß 1 Teil sein kann. die Liste ist immer gleich lang wie die Anzahl teile.. auch wenn die teile kleiner sind... deshalb wird eine Breite 
    ''' rausgegeben...
    ''' </summary>
    ''' <param name="Liegend">
    '''   die Boxen sind unter einander (Left und Right verwendet )
    '''   die Boxen sind Nebeneinander (Top und Bottom verwendet )
    ''' </param>
    ''' <param name="BrHoe_Max">dX oder dY je nachdem was in einem Feld größer sein darf... (kann nicht größer als die Breite bzw. Höhe sein...</param>
    ''' <param name="Zentrieren">
    '''   Werden nebeneinander gelegt. dieser parameter bestimmt ob die gesamt liste ZENTRIERT werden sollen,
    '''   falls sie nicht über die ganze breite angezeigt werden... die Schlüsselnummer wird nicht zentriert....
    '''   
    ''' </param>
    ''' <param name="resBreite_1Teil">
    '''   übergibt als Return die Größe von 1 Teil an alle Member.
    ''' </param>
    Public Sub Init_Nebeneinander(dXges As Single, dYges As Single, AnzGes As Integer, Abstand As Single,
                                  Liegend As Boolean, BrHoe_Max As Single, ByVal Zentrieren As Boolean,
                                  ByRef resBreite_1Teil As Single)

      Me.Clear()
      Dim SizeGes As Single = If(Liegend, dYges, dXges)
      SizeGes = SizeGes - ((AnzGes - 1) * Abstand)

      Dim Width_1_Teil As Single = SizeGes / AnzGes
      Dim BrHoeMax As Single = BrHoe_Max
      ' Centring matters only when the width is capped. Uncapped boxes already fill the whole
      ' length.
      If Width_1_Teil > BrHoeMax Then
        Width_1_Teil = BrHoeMax
      Else
        Zentrieren = False
      End If

      Dim AnfangsCoordinate As Single = 0

      Dim EndCoordinate As Single = Width_1_Teil

      Dim Result_Size_Ges As Single
      If Zentrieren Then
        ' For example, dXges 100, 3 parts, gap 5 and cap 20 give a total of 70 and a start of 15.
        Result_Size_Ges = ((AnzGes * Width_1_Teil) + (AnzGes - 1) * Abstand)
        If Liegend Then
          ' 0 bis Gesamt_Result  + 0 + dY Res  =  gesamt
          AnfangsCoordinate = (dYges - Result_Size_Ges) / 2
        Else
          AnfangsCoordinate = (dXges - Result_Size_Ges) / 2
        End If
      End If

      ' Boxes always span the full other dimension. Only the coordinate along the row varies.
      For N = 0 To AnzGes - 1
        Dim oMyRect As New CMyRect
        Me.Add(oMyRect)
        EndCoordinate = AnfangsCoordinate + Width_1_Teil

        If Liegend Then
          oMyRect.Init(0, AnfangsCoordinate, dXges, EndCoordinate)
        Else
          oMyRect.Init(AnfangsCoordinate, 0, EndCoordinate, dYges)
        End If

        AnfangsCoordinate = EndCoordinate + Abstand
        EndCoordinate = AnfangsCoordinate + Width_1_Teil
      Next

      resBreite_1Teil = Width_1_Teil
    End Sub


#End Region
  End Class
End Namespace
