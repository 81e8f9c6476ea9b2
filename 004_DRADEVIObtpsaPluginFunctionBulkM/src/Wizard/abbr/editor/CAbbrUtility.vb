' Fills WinForms combo boxes with fixed choice lists for the abbreviation editors. Each shared
' method builds an ArrayList of CComboBoxListItem entries and binds it to the given combo. Each
' entry pairs a fixed code string, used as the selected value, with display text looked up through
' CResourceUtility. The combo's old items are replaced wholesale. The methods share no state and
' can be called in any order.
Option Strict On

Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource

Namespace Wizard.abbr.editor

    Public Class CAbbrUtility

        ''' <summary>
        ''' SearchKeyのDataSource設定
        ''' </summary>
        ''' <param name="targetCombo">設定対象コンボボックス</param>
        ''' <remarks></remarks>
        Public Shared Sub SetSearchKeyDataSource(ByVal targetCombo As ComboBox, ByVal isMarketAreaJapan As Boolean)
            ' The list is built in display order, because the combo shows items in the order they
            ' were added.
            Dim SearchKeyList As New ArrayList
            ' The Japanese-market list puts nine kana-row keys ahead of the Latin groups, giving
            ' 18 entries in all. Any other market gets only the nine Latin-group and Other
            ' entries.
            If isMarketAreaJapan Then
                SearchKeyList.Add(New v2.Library.Combo.CComboBoxListItem("Aa", CResourceUtility.getResource("SearchKey_Aa")))
                SearchKeyList.Add(New v2.Library.Combo.CComboBoxListItem("Ka", CResourceUtility.getResource("SearchKey_Ka")))
                SearchKeyList.Add(New v2.Library.Combo.CComboBoxListItem("Sa", CResourceUtility.getResource("SearchKey_Sa")))
                SearchKeyList.Add(New v2.Library.Combo.CComboBoxListItem("Ta", CResourceUtility.getResource("SearchKey_Ta")))
                SearchKeyList.Add(New v2.Library.Combo.CComboBoxListItem("Na", CResourceUtility.getResource("SearchKey_Na")))
                SearchKeyList.Add(New v2.Library.Combo.CComboBoxListItem("Ha", CResourceUtility.getResource("SearchKey_Ha")))
                SearchKeyList.Add(New v2.Library.Combo.CComboBoxListItem("Ma", CResourceUtility.getResource("SearchKey_Ma")))
                SearchKeyList.Add(New v2.Library.Combo.CComboBoxListItem("Ya", CResourceUtility.getResource("SearchKey_Ya")))
                SearchKeyList.Add(New v2.Library.Combo.CComboBoxListItem("RaWa", CResourceUtility.getResource("SearchKey_RaWa")))
            End If
            ' These keys are added for every market, so the Latin letter groups and the Other
            ' catch-all always appear last.
            SearchKeyList.Add(New v2.Library.Combo.CComboBoxListItem("Abc", CResourceUtility.getResource("SearchKey_Abc")))
            SearchKeyList.Add(New v2.Library.Combo.CComboBoxListItem("Def", CResourceUtility.getResource("SearchKey_Def")))
            SearchKeyList.Add(New v2.Library.Combo.CComboBoxListItem("Ghi", CResourceUtility.getResource("SearchKey_Ghi")))
            SearchKeyList.Add(New v2.Library.Combo.CComboBoxListItem("Jkl", CResourceUtility.getResource("SearchKey_Jkl")))
            SearchKeyList.Add(New v2.Library.Combo.CComboBoxListItem("Mno", CResourceUtility.getResource("SearchKey_Mno")))
            SearchKeyList.Add(New v2.Library.Combo.CComboBoxListItem("Pqrs", CResourceUtility.getResource("SearchKey_Prqs")))
            SearchKeyList.Add(New v2.Library.Combo.CComboBoxListItem("Tuv", CResourceUtility.getResource("SearchKey_Tuv")))
            SearchKeyList.Add(New v2.Library.Combo.CComboBoxListItem("Wxyz", CResourceUtility.getResource("SearchKey_Wxyz")))
            SearchKeyList.Add(New v2.Library.Combo.CComboBoxListItem("Other", CResourceUtility.getResource("SearchKey_JpOther")))
            ' Assigning DataSource replaces any items the combo held before. For a non-empty list,
            ' the first entry becomes the initial selection.
            targetCombo.DataSource = SearchKeyList
            ' These two strings name the item properties the combo reads: one for the text shown
            ' and one for SelectedValue. Each must match a property name on CComboBoxListItem, or
            ' the binding will not show the intended text and value.
            targetCombo.DisplayMember = "DisplayMember"
            targetCombo.ValueMember = "ValueMember"
        End Sub

        ''' <summary>
        ''' Language DataSource設定
        ''' </summary>
        ''' <param name="targetCombo">設定対象コンボボックス</param>
        ''' <remarks></remarks>
        Public Shared Sub SetLanguageDataSource(ByVal targetCombo As ComboBox)
            Dim list As New ArrayList
            ' Other is added first, so it is the choice selected when the language combo is first
            ' bound; Zh_Cn is the only other option.
            list.Add(New v2.Library.Combo.CComboBoxListItem("Other", CResourceUtility.getResource("Language_Other")))
            list.Add(New v2.Library.Combo.CComboBoxListItem("Zh_Cn", CResourceUtility.getResource("Language_Chinise")))
            targetCombo.DataSource = list
            targetCombo.DisplayMember = "DisplayMember"
            targetCombo.ValueMember = "ValueMember"
        End Sub

        ''' <summary>
        ''' IP-FaxT38のLineSettingのComboBoxにDataSource設定
        ''' </summary>
        ''' <param name="targetCombo">設定対象コンボボックス</param>
        ''' <remarks></remarks>
        Public Shared Sub SetIPFaxT38LineSetting(ByVal targetCombo As ComboBox)
            ' The five entries run from LineNotUsed through Line1 to Line4, so a combo index of n
            ' (1 to 4) corresponds to line n.
            Dim list As New ArrayList
            With list
                .Add(New v2.Library.Combo.CComboBoxListItem("LineNotUsed", CResourceUtility.getResource("IPFaxT38_LineSetting_LineNotUsed")))
                .Add(New v2.Library.Combo.CComboBoxListItem("Line1", CResourceUtility.getResource("IPFaxT38_LineSetting_Line1")))
                .Add(New v2.Library.Combo.CComboBoxListItem("Line2", CResourceUtility.getResource("IPFaxT38_LineSetting_Line2")))
                .Add(New v2.Library.Combo.CComboBoxListItem("Line3", CResourceUtility.getResource("IPFaxT38_LineSetting_Line3")))
                .Add(New v2.Library.Combo.CComboBoxListItem("Line4", CResourceUtility.getResource("IPFaxT38_LineSetting_Line4")))
            End With
            targetCombo.DataSource = list
            targetCombo.DisplayMember = "DisplayMember"
            targetCombo.ValueMember = "ValueMember"
        End Sub

        ''' <summary>
        ''' Connection ModeのComboBoxにDataSource設定
        ''' </summary>
        ''' <param name="targetCombo">設定対象コンボボックス</param>
        ''' <remarks></remarks>
        Public Shared Sub SetIPFaxT38ConnectionMode(ByVal targetCombo As ComboBox)
            ' The two entries are offered in this order, so a freshly bound combo starts on UDP.
            Dim cmbList As New ArrayList
            With cmbList
                .Add(New v2.Library.Combo.CComboBoxListItem("UDP", CResourceUtility.getResource("IPFaxT38_ConnectionMode_UDP")))
                .Add(New v2.Library.Combo.CComboBoxListItem("TCP", CResourceUtility.getResource("IPFaxT38_ConnectionMode_TCP")))
            End With
            ' The same DataSource, DisplayMember and ValueMember binding as the other methods, so
            ' callers read the chosen code string from SelectedValue.
            targetCombo.DataSource = cmbList
            targetCombo.DisplayMember = "DisplayMember"
            targetCombo.ValueMember = "ValueMember"
        End Sub

    End Class
End Namespace
