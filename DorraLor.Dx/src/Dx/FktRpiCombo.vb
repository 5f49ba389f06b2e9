' Fills DevExpress RepositoryItemComboBox instances, each method taking an array so several
' editors get identical items. String lists go through Fill_Texte, which clears and refills each
' item inside BeginUpdate/EndUpdate. Separators, relation texts and enums are first turned into a
' ComboValueList and handed to Combo_CVsText. Combo_CVsText lets the list write itself into each
' editor. The Create_ functions make a new editor and run the matching fill method on it.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Registrator
Imports System.ComponentModel 'DevExpress ohne. bei GetRepositoryType in GridCombo

Imports DorraLor.Co
Imports DorraLor.Extensions
Imports DorraLor.Helpers

Namespace Dx
Public Class FktRpiCombo

  Public Shared Sub Combo_TypeNames_DX_RegisteredEditors(RepItems() As RepositoryItemComboBox,
                                                         RepositoryNames As Boolean)
    Dim Editors = EditorRegistrationInfo.Default
    Dim lst As New List(Of String)
    ' Lists every editor type registered with DevExpress, by repository item class name or by
    ' editor class name depending on the flag.
    For Each editorInfo As EditorClassInfo In Editors.Editors
      If RepositoryNames Then
        lst.Add(editorInfo.RepositoryType.Name)
      Else
        lst.Add(editorInfo.EditorType.Name)
      End If
    Next
    ' Sorting uses the default string comparer, so the order follows the current culture.
    lst.Sort()
    ' HideTextEditor restricts the editor to picking a listed name.
    Combo_Strings(RepItems, lst.ToArray, TextEditStyles.HideTextEditor)
  End Sub
  ' *****************
  Public Shared Function Create_Combo_Texte(Texte As IEnumerable(Of String),
                                            TextEditStyle As TextEditStyles) As RepositoryItemComboBox

    Dim Result As New RepositoryItemComboBox
    Combo_Texte({Result}, Texte, TextEditStyle)
    Return Result
  End Function
  Public Shared Sub Combo_Texte(RepItems() As RepositoryItemComboBox,
                                Texte As IEnumerable(Of String),
                                TextEditStyle As TextEditStyles)
    For Each r As RepositoryItemComboBox In RepItems
      ' Unlike Fill_Texte, this adds to the existing items without clearing, so a second call
      ' duplicates entries.
      r.Items.AddRange(Texte.ToArray)
      r.TextEditStyle = TextEditStyle
    Next
  End Sub
  ' ***************
  Public Shared Function Create_Rpi_Combo_Limiter() As RepositoryItemComboBox

    Dim Result As New RepositoryItemComboBox
    Combo_Limiter({Result})
    Return Result
  End Function

  Public Shared Sub Combo_Limiter(RepItems() As RepositoryItemComboBox)
    ' Separator choices come from Hole_CVs_Limiter and are shown as text.
    Dim CVs As ComboValueList = Hole_CVs_Limiter()
    Combo_CVsText(RepItems, CVs)
  End Sub
  ' ************************************************
  Public Shared Sub Combo_RelationsTexte(RepItems() As RepositoryItemComboBox)
    Dim CVs As New ComboValueList
    CVs.Add_CVs_Texte(RelationsTexte.ToArray)
    Combo_CVsText(RepItems, CVs)
  End Sub
  ' ************************************************
  Public Shared Function Hole_CVs_Limiter() As ComboValueList
    Dim CVs As New ComboValueList
    For Each sTrenner In Std_SeparatorCsv
      ' Each separator serves as both value and display text.
      CVs.Add_CV(sTrenner, sTrenner)
    Next
    Return CVs
  End Function

  Public Shared Sub Combo_CVsText(RepItems() As RepositoryItemComboBox,
                                  CVs As ComboValueList,
                                  Optional TextEditStyle As TextEditStyles = TextEditStyles.Standard)

    For Each r In RepItems
      ' ComboValueList writes its entries into each editor with the requested style.
      CVs.To_RepositoryItemComboBox_Text(r, TextEditStyle)
    Next
  End Sub
  ' ***************
  Public Shared Sub Combo_Strings(RepItems() As RepositoryItemComboBox,
                                  Texte As IEnumerable(Of String),
                                  Optional TextEditStyle As TextEditStyles = TextEditStyles.Standard)
    ' Routes to Fill_Texte, so existing items are replaced rather than appended.
    Fill_Texte(RepItems, Texte, TextEditStyle)
  End Sub

  Public Shared Sub Fill_Texte(RPIs() As RepositoryItemComboBox,
                               Texte As IEnumerable(Of String),
                               TextEditStyle As TextEditStyles)
    '' *************************************************
    If Texte Is Nothing Then Texte = {}
    Texte.RemoveDuplicates
    For Each RPI As RepositoryItemComboBox In RPIs
      With RPI
        ' BeginUpdate and EndUpdate bracket clearing and refilling so the editor refreshes once,
        ' not per item.
        .BeginUpdate()
        .Items.Clear()
        For Each T In Texte
          ' VB's = treats Nothing as equal to "", so this turns Nothing entries into real empty
          ' strings before they are added.
          If T = "" Then T = ""
          .Items.Add(T)
        Next
        ' The style is set before EndUpdate, so it takes effect with the same refresh.
        .TextEditStyle = TextEditStyle
        .EndUpdate()
      End With
    Next
  End Sub

  Public Shared Sub Fill_Texte(RPI As RepositoryItemComboBox,
                               Texte As IEnumerable(Of String))
    Fill_Texte({RPI}, Texte, TextEditStyles.Standard)
  End Sub

  Public Shared Sub Fill_Enum(Rpi As RepositoryItemComboBox,
                              EnumType As Type,
                              TextEditStyle As TextEditStyles)
    ' Enum members are shown by their enum text, as chosen by TypEnumInLookUp.EnumText.
    Dim cvs As New ComboValueList_Enum(EnumType, False, En.TypEnumInLookUp.EnumText)
    Combo_CVsText({Rpi}, cvs, TextEditStyle)
  End Sub
  ' General function for filling in from IEnumerable
  Public Shared Sub Fill_IEnumerable(Rpi As RepositoryItemComboBox,
                                     Items As System.Collections.IEnumerable,
                                     Optional TextEditStyle As TextEditStyles = TextEditStyles.HideTextEditor)
    With Rpi
      .BeginUpdate()
      .Items.Clear()

      ' Items are added as objects, not converted to strings.
      For Each Item In Items
        .Items.Add(Item)
      Next

      .EndUpdate()
      ' Here the style is set after EndUpdate; the default hides the text editor so only listed
      ' items can be chosen.
      .TextEditStyle = TextEditStyle
    End With

  End Sub


End Class
End Namespace
