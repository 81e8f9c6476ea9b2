' Builds the list of search-key choices for a combo box, based on the device's market area. The
' result is a new ArrayList of CComboBoxListItem objects, each pairing a fixed key code with a
' resource label. A caller building the combo for adding a user can ask for a leading NoSetting
' entry.
Namespace Utility
    Public Class CDeviceInfo
#Region "コンストラクタ"
        Public Sub New()
        End Sub
#End Region

#Region "検索キーの選択アイテム一覧を返す"
        ''' <summary>
        ''' 検索キーの選択アイテム一覧を返す
        ''' </summary>
        ''' <param name="blnAddNoSetting">true:検索キーでユーザ追加時の選択コンボで利用する"NoSetting"を含める</param>
        ''' <returns>検索キーの選択アイテム一覧</returns>
        ''' <remarks></remarks>
        Public Shared Function GetSearchKeyItemList(ByVal objDeviceInfo As DataObjectV401.CDevice _
                                                    , ByVal blnAddNoSetting As Boolean) As ArrayList
            Dim objComboItems As New ArrayList
            With objComboItems

                'ユーザ追加時の選択コンボ用に"NoSetting"項目を生成する
                If blnAddNoSetting Then
                    .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("NoSetting", ""))
                End If

                '選択された地域に応じた検索キーの選択アイテムを返す
                Select Case objDeviceInfo.WhatIsMyMarketArea
                    Case DataObjectV401.Device.Common.CEnumDefine.MarketAreaType.Japan
                        ' Each item pairs a fixed code string with a label looked up under a
                        ' SearchKey_ resource name.
                        .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Aa", Library.CResource.GetResource("SearchKey_Aa", "", "")))
                        .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Ka", Library.CResource.GetResource("SearchKey_Ka", "", "")))
                        .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Sa", Library.CResource.GetResource("SearchKey_Sa", "", "")))
                        .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Ta", Library.CResource.GetResource("SearchKey_Ta", "", "")))
                        .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Na", Library.CResource.GetResource("SearchKey_Na", "", "")))
                        .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Ha", Library.CResource.GetResource("SearchKey_Ha", "", "")))
                        .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Ma", Library.CResource.GetResource("SearchKey_Ma", "", "")))
                        .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Ya", Library.CResource.GetResource("SearchKey_Ya", "", "")))
                        .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("RaWa", Library.CResource.GetResource("SearchKey_RaWa", "", "")))
                        ' From here the Japan list repeats the codes used for every other area, in
                        ' the same order, so both branches share Abc through Other.
                        .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Abc", Library.CResource.GetResource("SearchKey_Abc", "", "")))
                        .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Def", Library.CResource.GetResource("SearchKey_Def", "", "")))
                        .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Ghi", Library.CResource.GetResource("SearchKey_Ghi", "", "")))
                        .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Jkl", Library.CResource.GetResource("SearchKey_Jkl", "", "")))
                        .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Mno", Library.CResource.GetResource("SearchKey_Mno", "", "")))
                        .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Pqrs", Library.CResource.GetResource("SearchKey_Prqs", "", "")))
                        .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Tuv", Library.CResource.GetResource("SearchKey_Tuv", "", "")))
                        .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Wxyz", Library.CResource.GetResource("SearchKey_Wxyz", "", "")))
                        .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Other", Library.CResource.GetResource("SearchKey_Other", "", "")))
                    ' Every market area other than Japan gets only these nine keys, ending with
                    ' Other.
                    Case Else
                        .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Abc", Library.CResource.GetResource("SearchKey_Abc", "", "")))
                        .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Def", Library.CResource.GetResource("SearchKey_Def", "", "")))
                        .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Ghi", Library.CResource.GetResource("SearchKey_Ghi", "", "")))
                        .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Jkl", Library.CResource.GetResource("SearchKey_Jkl", "", "")))
                        .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Mno", Library.CResource.GetResource("SearchKey_Mno", "", "")))
                        .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Pqrs", Library.CResource.GetResource("SearchKey_Prqs", "", "")))
                        .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Tuv", Library.CResource.GetResource("SearchKey_Tuv", "", "")))
                        .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Wxyz", Library.CResource.GetResource("SearchKey_Wxyz", "", "")))
                        .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Other", Library.CResource.GetResource("SearchKey_Other", "", "")))
                End Select

            End With
            ' A fresh list is built on every call, so a caller can add or remove items without
            ' affecting later calls.
            Return objComboItems
        End Function
#End Region

    End Class
End Namespace
