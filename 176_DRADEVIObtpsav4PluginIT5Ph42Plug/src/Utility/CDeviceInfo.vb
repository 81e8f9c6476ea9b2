' Builds the choice lists for two combo boxes from device information. Each function returns a new
' ArrayList of CComboBoxListItem objects, and each item pairs a fixed key string with text read
' from CResource. GetSearchKeyItemList picks its items by the device's market area, adds kana row
' keys only for Japan, and can put an empty NoSetting item first. GetLanguageItemList returns a
' fixed pair. The V2Library alias names the library that supplies the combo item type.
Imports V2Library = DRADEVIO.bt.psa.v2.Library

Namespace Utility

    ''' <summary>
    '''  機器情報を操作するクラス
    ''' </summary>
    ''' <remarks>
    '''  機器情報を操作するクラス
    ''' </remarks>
    Public Class CDeviceInfo

        ''' <summary>
        '''  検索キーの選択肢をArrayListで返す
        ''' </summary>
        ''' <param name="objDeviceInfo">対象となる機種情報</param>
        ''' <returns>検索キーの選択肢をArrayListで返す</returns>
        ''' <remarks>
        '''  検索キーの選択肢をArrayListで返す
        ''' </remarks>
        Public Shared Function GetSearchKeyItemList(ByVal objDeviceInfo As DataObjectV613.CDevice, ByVal blnAddNoSetting As Boolean) As ArrayList

            Dim objResultArrayList As New ArrayList

            With objResultArrayList

                ' With blnAddNoSetting the NoSetting item is added before any other, so it sits at
                ' index 0 and every other item moves down by one. Its text is an empty string
                ' rather than a resource.
                If blnAddNoSetting Then
                    .Add(New V2Library.Combo.CComboBoxListItem("NoSetting", ""))
                End If
                ' For Japan the list has nine kana row keys, Aa to RaWa, followed by the nine
                ' Latin group and Other keys, 18 items in all. For example, a Japan device with
                ' blnAddNoSetting True yields 19 items, with Abc at index 10.
                If objDeviceInfo.WhatIsMyMarketArea() = DataObjectV613.Device.Common.CEnumDefine.MarketAreaType.Japan Then
                    .Add(New V2Library.Combo.CComboBoxListItem("Aa", Library.CResource.GetResource("SearchKey_Aa", "", "")))
                    .Add(New V2Library.Combo.CComboBoxListItem("Ka", Library.CResource.GetResource("SearchKey_Ka", "", "")))
                    .Add(New V2Library.Combo.CComboBoxListItem("Sa", Library.CResource.GetResource("SearchKey_Sa", "", "")))
                    .Add(New V2Library.Combo.CComboBoxListItem("Ta", Library.CResource.GetResource("SearchKey_Ta", "", "")))
                    .Add(New V2Library.Combo.CComboBoxListItem("Na", Library.CResource.GetResource("SearchKey_Na", "", "")))
                    .Add(New V2Library.Combo.CComboBoxListItem("Ha", Library.CResource.GetResource("SearchKey_Ha", "", "")))
                    .Add(New V2Library.Combo.CComboBoxListItem("Ma", Library.CResource.GetResource("SearchKey_Ma", "", "")))
                    .Add(New V2Library.Combo.CComboBoxListItem("Ya", Library.CResource.GetResource("SearchKey_Ya", "", "")))
                    .Add(New V2Library.Combo.CComboBoxListItem("RaWa", Library.CResource.GetResource("SearchKey_RaWa", "", "")))
                    .Add(New V2Library.Combo.CComboBoxListItem("Abc", Library.CResource.GetResource("SearchKey_Abc", "", "")))
                    .Add(New V2Library.Combo.CComboBoxListItem("Def", Library.CResource.GetResource("SearchKey_Def", "", "")))
                    .Add(New V2Library.Combo.CComboBoxListItem("Ghi", Library.CResource.GetResource("SearchKey_Ghi", "", "")))
                    .Add(New V2Library.Combo.CComboBoxListItem("Jkl", Library.CResource.GetResource("SearchKey_Jkl", "", "")))
                    .Add(New V2Library.Combo.CComboBoxListItem("Mno", Library.CResource.GetResource("SearchKey_Mno", "", "")))
                    .Add(New V2Library.Combo.CComboBoxListItem("Pqrs", Library.CResource.GetResource("SearchKey_Prqs", "", "")))
                    .Add(New V2Library.Combo.CComboBoxListItem("Tuv", Library.CResource.GetResource("SearchKey_Tuv", "", "")))
                    .Add(New V2Library.Combo.CComboBoxListItem("Wxyz", Library.CResource.GetResource("SearchKey_Wxyz", "", "")))
                    .Add(New V2Library.Combo.CComboBoxListItem("Other", Library.CResource.GetResource("SearchKey_Other", "", "")))
                Else
                    ' Outside Japan only the nine Latin group and Other keys are added. Abc is at
                    ' index 0 or 1 depending on blnAddNoSetting, and Other is always last.
                    .Add(New V2Library.Combo.CComboBoxListItem("Abc", Library.CResource.GetResource("SearchKey_Abc", "", "")))
                    .Add(New V2Library.Combo.CComboBoxListItem("Def", Library.CResource.GetResource("SearchKey_Def", "", "")))
                    .Add(New V2Library.Combo.CComboBoxListItem("Ghi", Library.CResource.GetResource("SearchKey_Ghi", "", "")))
                    .Add(New V2Library.Combo.CComboBoxListItem("Jkl", Library.CResource.GetResource("SearchKey_Jkl", "", "")))
                    .Add(New V2Library.Combo.CComboBoxListItem("Mno", Library.CResource.GetResource("SearchKey_Mno", "", "")))
                    .Add(New V2Library.Combo.CComboBoxListItem("Pqrs", Library.CResource.GetResource("SearchKey_Prqs", "", "")))
                    .Add(New V2Library.Combo.CComboBoxListItem("Tuv", Library.CResource.GetResource("SearchKey_Tuv", "", "")))
                    .Add(New V2Library.Combo.CComboBoxListItem("Wxyz", Library.CResource.GetResource("SearchKey_Wxyz", "", "")))
                    .Add(New V2Library.Combo.CComboBoxListItem("Other", Library.CResource.GetResource("SearchKey_Other", "", "")))
                End If

            End With

            Return objResultArrayList

        End Function

        ''' <summary>
        '''  検索キーの選択肢をArrayListで返す
        ''' </summary>
        ''' <param name="objDeviceInfo">対象となる機種情報</param>
        ''' <returns>検索キーの選択肢をArrayListで返す</returns>
        ''' <remarks>
        '''  検索キーの選択肢をArrayListで返す
        ''' </remarks>
        Public Shared Function GetLanguageItemList(ByVal objDeviceInfo As DataObjectV613.CDevice) As ArrayList

            Dim objResultArrayList As New ArrayList

            '中国語を選択肢に追加
            With objResultArrayList
                ' Other is always at index 0 and Zh_Cn at index 1; the list holds these two items
                ' and no others.
                .Add(New V2Library.Combo.CComboBoxListItem("Other", Library.CResource.GetResource("Language_Other", "", "")))
                .Add(New V2Library.Combo.CComboBoxListItem("Zh_Cn", Library.CResource.GetResource("Language_Zh_Cn", "", "")))
            End With

            Return objResultArrayList

        End Function

    End Class

End Namespace
