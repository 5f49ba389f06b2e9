' Provides a DevExpress text editor whose edit value is a Double holding a duration in a
' configurable unit, shown as text such as "26h 30m" and read back from such text. TimeSpanDblEdit
' is the control; it triggers registration and exposes its settings through
' RepositoryItemTimeSpanDblEdit, which holds the format and does the conversions. For display,
' FormatEditValue and GetDisplayText turn the Double into a TimeSpan and either fill the
' placeholders of the format string unit by unit or print one total in a single unit. For input,
' ParseEditValue splits the text into number-plus-unit parts, converts each to a TimeSpan, sums
' them and converts the sum back to a Double. Every format setter recomputes the largest and
' smallest shown unit through Setze_Was_Anzeigen, and the display loop depends on that smallest
' unit.
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Registrator
Imports DevExpress.Utils
Imports DorraLor.Extensions
Imports DevExpress.XtraEditors.Controls
Imports DorraLor.WinForms
Imports DorraLor.En


Namespace Dx.Controls

  ''' <summary>
  ''' The control itself holds no settings; everything lives in Properties, and registration pairs
  ''' this class with its repository item under CustomEditName.
  ''' </summary>
  <System.ComponentModel.Description("gibt Timespan als h m und s aus")>
  Public Class TimeSpanDblEdit
    Inherits TextEdit

    Shared Sub New()
      'Hier muss Call gemacht werden, da sonst nicht immer RUNTIME - SHARED NEW aufgerufen wird
      RepositoryItemTimeSpanDblEdit.Register_TRS_TimeSpan()
    End Sub
    Public Sub New()
      MyBase.New()
    End Sub


    ''' <summary>
    ''' Returning the same name used in Register_TRS_TimeSpan lets the editor framework pair this
    ''' control with RepositoryItemTimeSpanDblEdit.
    ''' </summary>
    Public Overrides ReadOnly Property EditorTypeName() As String
      Get
        Return RepositoryItemTimeSpanDblEdit.CustomEditName
      End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public Shadows ReadOnly Property Properties() As RepositoryItemTimeSpanDblEdit
      Get
        ' The cast holds because the registration entry creates a RepositoryItemTimeSpanDblEdit
        ' for this editor type.
        Return CType(MyBase.Properties, RepositoryItemTimeSpanDblEdit)
      End Get
    End Property

    ''' <summary>
    ''' Only at run time, not inside a designer, the control announces its creation through the
    ''' global event.
    ''' </summary>
    Private Sub TimeSpanDblEdit_HandleCreated(sender As Object, e As EventArgs) Handles MyBase.HandleCreated
      If Not Me.IsDesignerHosted Then  'Extension "IsDesignerHosted"
        Global.DorraLor.WinForms.GlobalEvents.OnMessageControlCreated(Me)
      End If
    End Sub

  End Class 'TimeSpanDblEdit

  ''' <summary>
  ''' The attribute names the shared method that adds this editor to the DevExpress registry.
  ''' </summary>
  <UserRepositoryItem("Register_TRS_TimeSpan")>
  Public Class RepositoryItemTimeSpanDblEdit
    Inherits RepositoryItemTextEdit

    ''' <summary>
    ''' One key shared by both EditorTypeName overrides and the registration entry, so all three
    ''' must stay equal.
    ''' </summary>
    Public Const CustomEditName As String = "TimeSpanDblEdit"

    ''' <summary>
    ''' Largest and smallest unit whose placeholder occurs in the format string, recomputed by
    ''' Setze_Was_Anzeigen; Text_von_Value_DBL uses mKleinsteEinheit to decide which unit receives
    ''' the remainder.
    ''' </summary>
    Friend mHoechsteEinheit As TimeSpanUnit
    Friend mKleinsteEinheit As TimeSpanUnit


    ''' <summary>
    ''' The first four members take the values of TimeSpanUnit, so a display unit can be passed
    ''' straight to Hole_TotalWert or stored as an input unit; LautFormatString gets the value after
    ''' Tag and selects the placeholder format.
    ''' </summary>
    Public Enum TimeSpanUnitAnzeige
      Sekunde = TimeSpanUnit.Sekunde
      Minute = TimeSpanUnit.Minute
      Stunde = TimeSpanUnit.Stunde
      Tag = TimeSpanUnit.Tag
      LautFormatString
    End Enum

    ''' <summary>
    ''' Computes the shown units from the initialized format fields before anything is displayed.
    ''' </summary>
    Public Sub New()
      Setze_Was_Anzeigen()
      ' Enter commits the typed text, which then goes through ParseEditValue below.
      Me.ValidateOnEnterKey = True

      With Me.DisplayFormat
        .FormatType = FormatType.Custom
        .FormatString = "TRS_TimeSpanFormatter"
      End With
    End Sub

#Region "Registration"
    Shared Sub New()
      'Hier muss Call gemacht werden, da sonst nicht immer RUNTIME - SHARED NEW aufgerufen wird
      Register_TRS_TimeSpan()
    End Sub

    Public Overrides ReadOnly Property EditorTypeName() As String
      Get
        Return CustomEditName
      End Get
    End Property
    ''' <summary>
    ''' If the clock image cannot be loaded, img stays Nothing and the editor is registered without
    ''' an icon instead of failing.
    ''' </summary>
    Public Shared Sub Register_TRS_TimeSpan()
      Dim img As System.Drawing.Image = Nothing
      Try
        img = My.Resources.Clock_16
      Catch
      End Try
      ' The standard text view info and painter are reused, so the editor draws like a plain
      ' TextEdit and only the text conversion differs.
      EditorRegistrationInfo.Default.Editors.Add(
         New EditorClassInfo(CustomEditName, GetType(TimeSpanDblEdit), GetType(RepositoryItemTimeSpanDblEdit),
                             GetType(DevExpress.XtraEditors.ViewInfo.TextEditViewInfo),
                             New DevExpress.XtraEditors.Drawing.TextEditPainter, True, img))
    End Sub


    ''' <summary>
    ''' Copies every setting from another item of the same type; BeginUpdate and EndUpdate bracket
    ''' the many change notifications the setters raise, and Finally ends the update even on the
    ''' early returns.
    ''' </summary>
    Public Overrides Sub Assign(ByVal item As RepositoryItem)
      BeginUpdate()
      Try
        MyBase.Assign(item)
        If item Is Nothing Then Return
        Dim source As RepositoryItemTimeSpanDblEdit = DirectCast(item, RepositoryItemTimeSpanDblEdit)
        If source Is Nothing Then Return

        With source
          Me.mHoechsteEinheit = .mHoechsteEinheit
          Me.mKleinsteEinheit = .mKleinsteEinheit

          ' The format setters each call Setze_Was_Anzeigen with a partly copied state; the last
          ' one, _PlatzhalterAusgeben, runs after all format fields are in place, so the unit
          ' limits end up consistent.
          Me._Format_Platzhalter_Praefix = ._Format_Platzhalter_Praefix
          Me._Format_Platzhalter_Tag = ._Format_Platzhalter_Tag
          Me._Format_Platzhalter_Stunde = ._Format_Platzhalter_Stunde
          Me._Format_Platzhalter_Minute = ._Format_Platzhalter_Minute
          Me._Format_Platzhalter_Sekunde = ._Format_Platzhalter_Sekunde
          Me._Format_String = ._Format_String

          Me._Einheit_Value = ._Einheit_Value
          Me._Einheit_InputStd = ._Einheit_InputStd

          Me._Format_Anzeige = ._Format_Anzeige
          Me._AnzeigeProEinheit_Runden_Auf_NachKommaSt = ._AnzeigeProEinheit_Runden_Auf_NachKommaSt

          Me._NullWerte_Ausblenden_Sek = ._NullWerte_Ausblenden_Sek
          Me._NullWerte_Ausblenden_Min = ._NullWerte_Ausblenden_Min
          Me._NullWerte_Ausblenden_Std = ._NullWerte_Ausblenden_Std
          Me._NullWerte_Ausblenden_Tag = ._NullWerte_Ausblenden_Tag

          Me._Null_Nur_als_0_zeigen = ._Null_Nur_als_0_zeigen
          Me._PlatzhalterAusgeben = ._PlatzhalterAusgeben
        End With
      Finally
        EndUpdate()
      End Try
    End Sub

    ''' <summary>
    ''' A placeholder is this prefix followed by a unit letter, e.g. "/" &amp; "h" gives "/h"; the
    ''' letters alone are also the unit names accepted when parsing.
    ''' </summary>
    Private m_Format_Platzhalter_Praefix As String = "/"
    Private m_Format_Platzhalter_Tag As String = "d"
    Private m_Format_Platzhalter_Stunde As String = "h"
    Private m_Format_Platzhalter_Minute As String = "m"
    Private m_Format_Platzhalter_Sekunde As String = "s"
    ''' <summary>
    ''' Default shows hours and minutes: with 26.5 hours of content the result is "26h 30m".
    ''' </summary>
    Private m_Format_String As String = "/h /m"
    ''' <summary>
    ''' Unit in which the Double edit value is stored; Timespan_From_DBL and Timespan_To_DBL convert
    ''' with it.
    ''' </summary>
    Private m_Einheit_Value As TimeSpanUnit = TimeSpanUnit.Stunde
    ''' <summary>
    ''' Unit for typed numbers that carry no recognized unit letter while the placeholder format is
    ''' active.
    ''' </summary>
    Private m_Einheit_InputStd As TimeSpanUnit = TimeSpanUnit.Stunde
    Private m_Format_Anzeige As TimeSpanUnitAnzeige = TimeSpanUnitAnzeige.LautFormatString
    ''' <summary>
    ''' Any value above -1 rounds each shown number to that many decimals; Math.Round throws for
    ''' values above 15.
    ''' </summary>
    Private m_AnzeigeProEinheit_Runden_Auf_NachKommaSt As Integer = -1 'kein Runden
    ''' <summary>
    ''' When True, a unit whose value is zero disappears from the display together with its letter.
    ''' </summary>
    Private m_NullWerte_Ausblenden_Tag As Boolean = True
    Private m_NullWerte_Ausblenden_Std As Boolean = True
    Private m_NullWerte_Ausblenden_Min As Boolean = True
    Private m_NullWerte_Ausblenden_Sek As Boolean = True
    Private m_PlatzhalterAusgeben As Boolean = True
    ''' <summary>
    ''' When True, a zero edit value is shown as "0" instead of running through the format.
    ''' </summary>
    Private m_Null_Nur_als_0_zeigen As Boolean = True

    ''' <summary>
    ''' Changing what or how units are shown can change the shown units, so the setters call
    ''' Setze_Was_Anzeigen rather than only OnPropertiesChanged.
    ''' </summary>
    Public Property _PlatzhalterAusgeben As Boolean
      Get
        Return m_PlatzhalterAusgeben
      End Get
      Set(value As Boolean)
        m_PlatzhalterAusgeben = value
        Setze_Was_Anzeigen()
      End Set
    End Property


    Public Property _Null_Nur_als_0_zeigen As Boolean
      Get
        Return m_Null_Nur_als_0_zeigen
      End Get
      Set(value As Boolean)
        m_Null_Nur_als_0_zeigen = value
        Setze_Was_Anzeigen()
      End Set
    End Property

    ''' <summary>
    ''' Indexed lookup of the four hide-zero flags; any other unit counts as hidden.
    ''' </summary>
    Default Public ReadOnly Property _NullWerte_Ausblenden(ByVal Einheit As TimeSpanUnit) As Boolean
      Get
        Select Case Einheit
          Case TimeSpanUnit.Sekunde : Return m_NullWerte_Ausblenden_Sek
          Case TimeSpanUnit.Minute : Return m_NullWerte_Ausblenden_Min
          Case TimeSpanUnit.Stunde : Return m_NullWerte_Ausblenden_Std
          Case TimeSpanUnit.Tag : Return m_NullWerte_Ausblenden_Tag
        End Select
        Return True
      End Get
    End Property
    Public Property _NullWerte_Ausblenden_Sek As Boolean
      Get
        Return m_NullWerte_Ausblenden_Sek
      End Get
      Set(value As Boolean)
        m_NullWerte_Ausblenden_Sek = value
        Setze_Was_Anzeigen()
      End Set
    End Property
    Public Property _NullWerte_Ausblenden_Min As Boolean
      Get
        Return m_NullWerte_Ausblenden_Min
      End Get
      Set(value As Boolean)
        m_NullWerte_Ausblenden_Min = value
        Setze_Was_Anzeigen()
      End Set
    End Property
    Public Property _NullWerte_Ausblenden_Std As Boolean
      Get
        Return m_NullWerte_Ausblenden_Std
      End Get
      Set(value As Boolean)
        m_NullWerte_Ausblenden_Std = value
        Setze_Was_Anzeigen()
      End Set
    End Property
    Public Property _NullWerte_Ausblenden_Tag As Boolean
      Get
        Return m_NullWerte_Ausblenden_Tag
      End Get
      Set(value As Boolean)
        m_NullWerte_Ausblenden_Tag = value
        Setze_Was_Anzeigen()
      End Set
    End Property


    'Prefix der für alle Einheiten gesetzt wird
    Public Property _Format_Platzhalter_Praefix As String
      Get
        Return m_Format_Platzhalter_Praefix
      End Get
      Set(value As String)
        m_Format_Platzhalter_Praefix = value
        Setze_Was_Anzeigen()
      End Set
    End Property
    Public Property _Format_Platzhalter_Tag As String
      Get
        Return m_Format_Platzhalter_Tag
      End Get
      Set(value As String)
        m_Format_Platzhalter_Tag = value
        Setze_Was_Anzeigen()
      End Set
    End Property
    Public Property _Format_Platzhalter_Stunde As String
      Get
        Return m_Format_Platzhalter_Stunde
      End Get
      Set(value As String)
        m_Format_Platzhalter_Stunde = value
        Setze_Was_Anzeigen()
      End Set
    End Property
    Public Property _Format_Platzhalter_Minute As String
      Get
        Return m_Format_Platzhalter_Minute
      End Get
      Set(value As String)
        m_Format_Platzhalter_Minute = value
        Setze_Was_Anzeigen()
      End Set
    End Property
    Public Property _Format_Platzhalter_Sekunde As String
      Get
        Return m_Format_Platzhalter_Sekunde
      End Get
      Set(value As String)
        m_Format_Platzhalter_Sekunde = value
        Setze_Was_Anzeigen()
      End Set
    End Property
    Public Property _Format_String As String
      Get
        Return m_Format_String
      End Get
      Set(value As String)
        m_Format_String = value
        Setze_Was_Anzeigen()
      End Set
    End Property
    ''' <summary>
    ''' The stored unit does not affect which placeholders are shown, so only a change notification
    ''' is needed.
    ''' </summary>
    Public Property _Einheit_Value As TimeSpanUnit
      Get
        Return m_Einheit_Value
      End Get
      Set(value As TimeSpanUnit)
        m_Einheit_Value = value
        Me.OnPropertiesChanged()
      End Set
    End Property
    Public Property _Einheit_InputStd As TimeSpanUnit
      Get
        Return m_Einheit_InputStd
      End Get
      Set(value As TimeSpanUnit)
        m_Einheit_InputStd = value
        Me.OnPropertiesChanged()
      End Set
    End Property

    ''' <summary>
    ''' Either a single unit for a total value or LautFormatString for the placeholder format.
    ''' </summary>
    Public Property _Format_Anzeige As TimeSpanUnitAnzeige
      Get
        Return m_Format_Anzeige
      End Get
      Set(value As TimeSpanUnitAnzeige)
        m_Format_Anzeige = value
        Me.OnPropertiesChanged()
      End Set
    End Property
    Public Property _AnzeigeProEinheit_Runden_Auf_NachKommaSt As Integer
      Get
        Return m_AnzeigeProEinheit_Runden_Auf_NachKommaSt
      End Get
      Set(value As Integer)
        m_AnzeigeProEinheit_Runden_Auf_NachKommaSt = value
        Me.OnPropertiesChanged()
      End Set
    End Property

    ''' <summary>
    ''' Int32.MaxValue returned as a Double.
    ''' </summary>
    Public ReadOnly Property _Value_Null_Double As Double
      Get
        Return Int32.MaxValue  '2147483647  'Int.MaxValue:                2147483647 als Double
      End Get
    End Property
    Public ReadOnly Property Timespan_From_DBL(Value_DBL As Double) As TimeSpan
      Get
        Return FktTimeSpan.DBL_To_TimeSpan(Value_DBL, Me._Einheit_Value)
      End Get
    End Property
    Public ReadOnly Property Timespan_To_DBL(Value_TimeSpan As TimeSpan) As Double
      Get
        Return FktTimeSpan.TimeSpan_To_DBL(Value_TimeSpan, Me._Einheit_Value)
      End Get
    End Property

    ''' <summary>
    ''' Unit letter for a unit, with the prefix by default; an unknown unit gives the prefix alone
    ''' or an empty string.
    ''' </summary>
    Public ReadOnly Property _PlatzHalter(ByVal Einheit As TimeSpanUnit, Optional Mit_Praefix As Boolean = True) As String
      Get
        Dim v As String = ""
        Select Case Einheit
          Case TimeSpanUnit.Sekunde : v = m_Format_Platzhalter_Sekunde
          Case TimeSpanUnit.Minute : v = m_Format_Platzhalter_Minute
          Case TimeSpanUnit.Stunde : v = m_Format_Platzhalter_Stunde
          Case TimeSpanUnit.Tag : v = m_Format_Platzhalter_Tag
        End Select
        If Mit_Praefix Then
          v = m_Format_Platzhalter_Praefix & v
        End If
        Return v
      End Get
    End Property
    Public ReadOnly Property _PlatzHalter_Tag As String
      Get
        Return m_Format_Platzhalter_Praefix & m_Format_Platzhalter_Tag
      End Get
    End Property
    Public ReadOnly Property _PlatzHalter_Std As String
      Get
        Return m_Format_Platzhalter_Praefix & m_Format_Platzhalter_Stunde
      End Get
    End Property
    Public ReadOnly Property _PlatzHalter_Min As String
      Get
        Return m_Format_Platzhalter_Praefix & m_Format_Platzhalter_Minute
      End Get
    End Property
    Public ReadOnly Property _PlatzHalter_Sek As String
      Get
        Return m_Format_Platzhalter_Praefix & m_Format_Platzhalter_Sekunde
      End Get
    End Property

    ''' <summary>
    ''' A unit is shown when its prefixed placeholder occurs anywhere in the format string.
    ''' </summary>
    Private ReadOnly Property Anzeigen(ByVal Einheit As TimeSpanUnit) As Boolean
      Get
        Select Case Einheit
          Case TimeSpanUnit.Sekunde : Return (InStr(m_Format_String, _PlatzHalter_Sek) > 0)
          Case TimeSpanUnit.Minute : Return (InStr(m_Format_String, _PlatzHalter_Min) > 0)
          Case TimeSpanUnit.Stunde : Return (InStr(m_Format_String, _PlatzHalter_Std) > 0)
          Case TimeSpanUnit.Tag : Return (InStr(m_Format_String, _PlatzHalter_Tag) > 0)
        End Select
        Return False
      End Get
    End Property
    ''' <summary>
    ''' ist Teil von IEditor; wird speziell für diesen Editor überschrieben, um z.B. n Sekunden als n h m und s anzuzeigen
    ''' es wird nur der Anzeigetext geliefert , der editValue muss HIER nicht geändert werden; der Wert im Editor bleibt erhalten
    ''' </summary>
    ''' <param name="editValue">Wert, der im Editor steht und der Funktion übergeben wird</param>
    Public Overrides Function GetDisplayText(editValue As Object) As String
      ' DBNull shows as empty text; anything else is read as a number.
      Dim res As String
      If editValue Is DBNull.Value Then
        res = ""
      Else
        Dim Value_str As String = ExtensionsObject.ToStringOb(editValue)
        ' Val only understands "." as decimal separator, so a comma from a culture-formatted value
        ' is swapped first; text without a leading number yields 0.
        Value_str = Replace(Value_str, ",", ".")
        Dim Val_dbl As Double = Val(Value_str)

        res = Text_von_Value_DBL(Val_dbl)
      End If

      Return res
    End Function

    ''' <summary>
    ''' Appends the display of the sample value 555 to the base text.
    ''' </summary>
    Public Overrides Function ToString() As String
      Return MyBase.ToString & Me.GetDisplayText(555)    'Nicht gut: Da kein Bezugs-Object; das soll Anzeigen was wir eigentlich nicht wissen
    End Function

#End Region

    Private Sub Setze_Was_Anzeigen()
      ' Tests each unit once, then orders the results into the two limits.
      Dim Anzeigen_Sek As Boolean = Anzeigen(TimeSpanUnit.Sekunde)
      Dim Anzeigen_Min As Boolean = Anzeigen(TimeSpanUnit.Minute)
      Dim Anzeigen_Std As Boolean = Anzeigen(TimeSpanUnit.Stunde)
      Dim Anzeigen_Tag As Boolean = Anzeigen(TimeSpanUnit.Tag)

      'Einheits-Grenzen setzen
      If Anzeigen_Sek Then Me.mHoechsteEinheit = TimeSpanUnit.Sekunde
      If Anzeigen_Min Then Me.mHoechsteEinheit = TimeSpanUnit.Minute
      If Anzeigen_Std Then Me.mHoechsteEinheit = TimeSpanUnit.Stunde
      If Anzeigen_Tag Then Me.mHoechsteEinheit = TimeSpanUnit.Tag

      ' As in the chain above, the last true test wins, but the order is reversed, so
      ' mKleinsteEinheit ends as the smallest shown unit; with "/h /m" the limits are Stunde and
      ' Minute, and with no placeholder found both keep their earlier values.
      If Anzeigen_Tag Then Me.mKleinsteEinheit = TimeSpanUnit.Tag
      If Anzeigen_Std Then Me.mKleinsteEinheit = TimeSpanUnit.Stunde
      If Anzeigen_Min Then Me.mKleinsteEinheit = TimeSpanUnit.Minute
      If Anzeigen_Sek Then Me.mKleinsteEinheit = TimeSpanUnit.Sekunde

      OnPropertiesChanged()
    End Sub

    ''' <summary>
    ''' Builds the display text for a stored Double, either by filling the format string or as one
    ''' total number.
    ''' </summary>
    Private Function Text_von_Value_DBL(Value_DBL As Double) As String
      ' Without this flag a zero runs through the format, where hidden zero units can leave an
      ' empty string.
      If Value_DBL = 0 Then
        If Me._Null_Nur_als_0_zeigen Then
          Return "0"
        End If
      End If

      Dim res As String = ""

      ' The Double is interpreted in _Einheit_Value before any splitting into units.
      Dim TS_zugewiesen As TimeSpan = Me.Timespan_From_DBL(Value_DBL)

      If Me._Format_Anzeige = TimeSpanUnitAnzeige.LautFormatString Then

        'Format-String mit Ersetzung
        res = Me._Format_String

        Dim TS_Rest As New TimeSpan ' Reinitialisieren

        ' Walks from days down to seconds; parts of units that are not shown collect in TS_Rest
        ' and move into the next smaller shown unit. For 1 day 2 h 30 min with "/h /m": Tag adds
        ' 24 h, Stunde adds 2 h and writes "26h", Minute is the smallest unit and writes "30m".
        For Einheit As Integer = TimeSpanUnit.Tag To TimeSpanUnit.Sekunde Step -1
          'Kürzesten TimeSpanTeil erzeugen; Alle Darüber liegenden Summieren
          If Einheit = Me.mKleinsteEinheit Then
            ' The smallest shown unit takes everything still left, including fractions and all
            ' smaller units, so nothing is dropped below it.
            TS_Rest = TS_zugewiesen
          Else
            ' Adds only this unit's own component; larger components were subtracted when their
            ' unit was written.
            TS_Rest = TS_Rest.Add(Hole_Normal_TimespanTeil(TS_zugewiesen, Einheit))
          End If


          ' Units not in the format string write nothing and keep their TS_Rest for the next unit.
          If Anzeigen(Einheit) Then
            Me.ErsetzeWert(res, TS_Rest, Einheit)

            ' Removes what was just written so smaller units only see the rest.
            TS_zugewiesen = TS_zugewiesen.Subtract(TS_Rest)
            TS_Rest = New TimeSpan()
          End If
        Next Einheit
        ' Trim removes spaces left at the ends when hidden zero units were replaced by empty text.
        Return res.Trim
      Else

        ' Single-unit mode: the whole duration as a fractional total, e.g. 90 minutes in Stunde
        ' shows 1.5.
        Dim v_dbl As Double = Me.Hole_TotalWert(TS_zugewiesen, Me._Format_Anzeige)

        If Me._AnzeigeProEinheit_Runden_Auf_NachKommaSt > -1 Then
          v_dbl = Math.Round(v_dbl, Me._AnzeigeProEinheit_Runden_Auf_NachKommaSt)
        End If
        res = v_dbl.ToString
        Return res
      End If
    End Function
    ''' <summary>
    ''' Replaces every occurrence of the unit's placeholder with its total value in that unit,
    ''' followed by the bare letter if placeholders are output, or by nothing when the value is zero
    ''' and that unit hides zeros.
    ''' </summary>
    Private Sub ErsetzeWert(ByRef Res As String, ByVal TS As TimeSpan, ByVal Einheit As TimeSpanUnit)

      Dim oldTeil = Me._PlatzHalter(Einheit, True)
      Dim DblWert = Me.Hole_TotalWert(TS, Einheit)

      If Me._AnzeigeProEinheit_Runden_Auf_NachKommaSt > -1 Then
        DblWert = Math.Round(DblWert, Me._AnzeigeProEinheit_Runden_Auf_NachKommaSt)
      End If

      Dim newTeil As String = ""
      ' Tested after rounding, so a value that rounds to zero counts as zero.
      Dim NullWerte_Nicht_Ausblenden = (Not DblWert = 0.0)
      'Bedingung erzeugen
      If NullWerte_Nicht_Ausblenden Or Not Me._NullWerte_Ausblenden(Einheit) Then
        newTeil = DblWert.ToString
        If Me._PlatzhalterAusgeben Then
          newTeil = newTeil & Me._PlatzHalter(Einheit, False)
        End If
      End If

      Res = Replace(Res, oldTeil, newTeil)
    End Sub

    ''' <summary>
    ''' Total value of the span in one unit, fractional; any other unit throws.
    ''' </summary>
    Private Function Hole_TotalWert(ByVal TS As TimeSpan, ByVal Einheit As TimeSpanUnit) As Double
      Select Case Einheit
        Case TimeSpanUnit.Sekunde : Return TS.TotalSeconds
        Case TimeSpanUnit.Minute : Return TS.TotalMinutes
        Case TimeSpanUnit.Stunde : Return TS.TotalHours
        Case TimeSpanUnit.Tag : Return TS.TotalDays
        Case Else : Throw New Ex.NotSupportedException("Einheit: " & Einheit.ToString)
      End Select
    End Function
    ''' <summary>
    ''' Only the component of one unit, as a span; days are returned as hours so they can be added
    ''' to the following hour part.
    ''' </summary>
    Private Function Hole_Normal_TimespanTeil(ByVal TS As TimeSpan, ByVal Einheit As TimeSpanUnit) As TimeSpan
      Select Case Einheit
        Case TimeSpanUnit.Sekunde : Return New TimeSpan(0, 0, TS.Seconds)
        Case TimeSpanUnit.Minute : Return New TimeSpan(0, TS.Minutes, 0)
        Case TimeSpanUnit.Stunde : Return New TimeSpan(TS.Hours, 0, 0)
        Case TimeSpanUnit.Tag : Return New TimeSpan(TS.Days * 24, 0, 0)
        Case Else : Throw New Ex.NotSupportedException("Einheit: " & Einheit.ToString)
      End Select
    End Function

    ''' <summary>
    ''' Display goes through GetDisplayText, and Handled stops the default formatting.
    ''' </summary>
    Private Sub RepositoryItem_TRS_TimeSpan_FormatEditValue(sender As Object, e As ConvertEditValueEventArgs) Handles MyBase.FormatEditValue
      Dim v As String = Me.GetDisplayText(e.Value)
      e.Value = v
      e.Handled = True
    End Sub

    ''' <summary>
    ''' Turns typed text back into the stored Double.
    ''' </summary>
    Private Sub RepositoryItem_TRS_TimeSpan_ParseEditValue(sender As Object, e As ConvertEditValueEventArgs) Handles MyBase.ParseEditValue
      ' DBNull and Nothing pass through unchanged and unhandled.
      If e.Value Is DBNull.Value Then Return
      If e.Value Is Nothing Then Return
      Dim ValueTyp As Type = e.Value.GetType()
      Select Case True
        ' An empty string clears the value to DBNull; other text is parsed as a duration.
        Case ValueTyp.IsString()
          Dim Text As String = CStr(e.Value)
          If Text = "" Then
            e.Value = DBNull.Value
          Else
            Dim Value_DBL As Double = Parse_TimeSpanText_To_DBL(Text)
            e.Value = Value_DBL
          End If
        ' Numbers are already edit values and are left to the default handling.
        Case ValueTyp.IsNumeric()
          Return
      End Select
      ' Reached for strings and for any type that is neither string nor numeric, which is then
      ' kept as it is.
      e.Handled = True
    End Sub


    ''' <summary>
    ''' Splits the text into parts, sums them as a TimeSpan and converts to the stored unit, so "1h
    ''' 30m" with _Einheit_Value Stunde gives 1.5.
    ''' </summary>
    Private Function Parse_TimeSpanText_To_DBL(Text As String) As Double   'Value_DBL
      Dim Teilliste As List(Of String) = Hole_Zeitteile(Text)
      Dim TimeSpan_addiert As TimeSpan = ZeitTeile_Aufaddieren(Teilliste)
      Return Me.Timespan_To_DBL(TimeSpan_addiert)
    End Function

    Private Function Hole_Zeitteile(Text As String) As List(Of String)
      Dim res As New List(Of String)

      Dim IstNumerischeZahl As Boolean = False
      Dim NeuerTeil As String = ""

      ' Nothing is treated like empty text and yields an empty list.
      If Text Is Nothing Then Text = ""
      Dim Zeichen As String

      For c As Integer = 0 To Text.Length - 1
        Zeichen = Text.Substring(c, 1)
        ' A new part begins wherever a digit, '.', ',' or '-' follows a non-numeric character, so each
        ' part is a number followed by its unit text. "2h 30m" becomes "2h" and "30m". Text before
        ' the first digit becomes a part of its own and adds 0.
        If Me.Zeichen_Ist_Numerisch(Zeichen) Then
          If IstNumerischeZahl = False Then
            ' The part is trimmed when closed; the last part is added untrimmed, and its unit text
            ' is trimmed later in HoleWert_Und_Einheit.
            res.Add(NeuerTeil.Trim) : NeuerTeil = ""
          End If
          IstNumerischeZahl = True
        Else
          IstNumerischeZahl = False
        End If
        NeuerTeil = NeuerTeil & Zeichen
      Next
      res.Add(NeuerTeil)

      'Leere-Werte entfernen
      For c As Integer = res.Count - 1 To 0 Step -1
        ' Walking backwards keeps RemoveAt from shifting entries not yet checked; the empty first
        ' part appears whenever the text starts with a digit.
        If res(c) = "" Then
          res.RemoveAt(c)
        End If
      Next
      Return res
    End Function

    ''' <summary>
    ''' Digits, ".", "," and "-" count as part of a number, so both decimal separators and a sign
    ''' stay with their number.
    ''' </summary>
    Private Function Zeichen_Ist_Numerisch(Zeichen As String) As Boolean
      If Zeichen >= "0" And Zeichen <= "9" Then
        Return True
      Else
        If Zeichen = "." Or Zeichen = "-" Then
          Return True
        Else
          If Zeichen = "," Then
            Return True
          Else
            Return False
          End If
        End If
      End If
    End Function

    Private Function ZeitTeile_Aufaddieren(ByRef ZeitTeile As List(Of String)) As TimeSpan
      Dim res As New TimeSpan()
      ' Text shown without placeholders has one number per shown unit, in the order of the format
      ' string; such a number is read in its unit, not in _Einheit_InputStd.
      Dim Einheiten = {TimeSpanUnit.Tag, TimeSpanUnit.Stunde, TimeSpanUnit.Minute, TimeSpanUnit.Sekunde}.Where(Function(x) Anzeigen(x)).OrderBy(Function(x) InStr(m_Format_String, _PlatzHalter(x))).ToList
      ' Each part is read independently and added, so order and repeats do not matter: "30m 1h"
      ' and "1h 30m" give the same span.
      For t As Integer = 0 To ZeitTeile.Count - 1
        Dim ZeitTeil As String = ZeitTeile(t)
        Dim ZeitWert As Double
        Dim Einheit As TimeSpanUnit
        HoleWert_Und_Einheit(ZeitTeil, ZeitWert, Einheit)
        ' Example with "/h /m" and no letters shown: "2 30" gives parts "2" and "30", read as 2
        ' hours and 30 minutes; if a hidden zero made the text just "30", the counts differ and
        ' the number falls back to the default unit.
        If Me._Format_Anzeige = TimeSpanUnitAnzeige.LautFormatString AndAlso Not Me._PlatzhalterAusgeben AndAlso ZeitTeile.Count = Einheiten.Count AndAlso Information.IsNumeric(ZeitTeil) Then Einheit = Einheiten(t)

        ' Converts one part in its own unit before adding, independent of the stored unit.
        Dim TS As TimeSpan = FktTimeSpan.DBL_To_TimeSpan(ZeitWert, Einheit)

        res = res.Add(TS)
      Next
      Return res
    End Function

    ''' <summary>
    ''' Splits one part into its leading number and the trimmed unit text after it, then maps that
    ''' text to a unit.
    ''' </summary>
    Private Sub HoleWert_Und_Einheit(ByVal Text As String, ByRef resZeitWert As Double, ByRef resEinheit As TimeSpanUnit)
      Dim p As Integer
      ' Stops at the first non-numeric character; if all characters are numeric the loop leaves p
      ' at Length + 1, so the whole text is the number.
      For p = 1 To Text.Length
        Dim s As String = Mid(Text, p, 1)
        If Not Zeichen_Ist_Numerisch(s) Then
          Exit For
        End If
      Next
      ' "1,5h" gives p = 4, number text "1,5" read as 1.5, unit text "h".
      Dim sEinheit As String = Left(Text, p - 1)
      resZeitWert = Val(Replace(sEinheit, ",", "."))
      sEinheit = Mid(Text, p)
      sEinheit = sEinheit.Trim

      ' Unit letters match case-insensitively and without the prefix, so "2H" counts as hours.
      If TextGleich(sEinheit, Me._Format_Platzhalter_Tag) Then
        resEinheit = TimeSpanUnit.Tag
      Else : If TextGleich(sEinheit, Me._Format_Platzhalter_Stunde) Then
          resEinheit = TimeSpanUnit.Stunde
        Else : If TextGleich(sEinheit, Me._Format_Platzhalter_Minute) Then
            resEinheit = TimeSpanUnit.Minute
          Else : If TextGleich(sEinheit, Me._Format_Platzhalter_Sekunde) Then
              resEinheit = TimeSpanUnit.Sekunde
            Else

              'Fehler oder standard ?
              If Me._Format_Anzeige = TimeSpanUnitAnzeige.LautFormatString Then
                ' Missing or unknown unit text in placeholder format falls back to the configured
                ' input unit.
                resEinheit = Me._Einheit_InputStd

              Else
                ' In single-unit mode a bare number is read in the displayed unit, matching what
                ' the user sees.
                resEinheit = Me._Format_Anzeige
              End If     '_Format_Anzeige = TimeSpanUnitAnzeige.LautFormatString

            End If  'TextGleich(sEinheit, Me._Format_Platzhalter_Sekunde) 
          End If  'TextGleich(sEinheit, Me._Format_Platzhalter_Minute) 
        End If  'TextGleich(sEinheit, Me._Format_Platzhalter_Stunde)
      End If  'TextGleich(sEinheit, Me._Format_Platzhalter_Tag)


    End Sub
    ''' <summary>
    ''' Case-insensitive comparison; True means equal apart from case.
    ''' </summary>
    Private Function TextGleich(Text1 As String, Text2 As String) As Boolean
      Return (String.Compare(Text1, Text2, True) = 0)
    End Function
  End Class 'RepositoryItem

End Namespace
