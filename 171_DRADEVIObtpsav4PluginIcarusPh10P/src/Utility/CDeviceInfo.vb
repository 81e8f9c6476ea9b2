' Produces the item lists for two combo boxes as ArrayLists of CComboBoxListItem, each pairing a
' fixed key with display text looked up from the resources. The search-key list depends on the
' device's market area and may start with a NoSetting entry, while the language list is fixed.
' Every call returns a new list, so changing one result leaves the others untouched.
#Region " Option・Import "

Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV65

#End Region

Namespace Utility

    Public Class CDeviceInfo

#Region " Method "

        ''' <summary>
        ''' Each item's first argument is a fixed key and its second the displayed text, so only the
        ''' text varies with the resources. For Japan with blnAddNoSetting False, the list holds 18
        ''' items, with Aa at index 0.
        ''' </summary>
        Public Shared Function GetSearchKeyItemList(ByVal objDeviceInfo As CDevice, ByVal blnAddNoSetting As Boolean) As ArrayList

            'コンボボックスのリストアイテムの値生成
            Dim alSearchKeyItemList As New ArrayList

            With alSearchKeyItemList

                'blnAddNoSettingがTrueの時、先頭にNoSettingを格納する
                If blnAddNoSetting = True Then
                    ' NoSetting is added only when requested and always at index 0, which shifts
                    ' every other item down by one.
                    .Add(New CComboBoxListItem("NoSetting", ""))
                End If

                Dim enmMarketAreaType As DataObjectV65.Device.Common.CEnumDefine.MarketAreaType
                ' The market area is read once from the device and picks one of the two branches.
                enmMarketAreaType = objDeviceInfo.WhatIsMyMarketArea

                ' Only the Japan market area gets the nine kana rows ahead of the letter groups.
                ' With blnAddNoSetting True, Japan yields 1 + 9 + 9 = 19 items and any other area
                ' 1 + 9 = 10.
                If enmMarketAreaType = Device.Common.CEnumDefine.MarketAreaType.Japan Then

                    .Add(New CComboBoxListItem("Aa", CResource.GetResource("SearchKey_Aa", "", "")))
                    .Add(New CComboBoxListItem("Ka", CResource.GetResource("SearchKey_Ka", "", "")))
                    .Add(New CComboBoxListItem("Sa", CResource.GetResource("SearchKey_Sa", "", "")))
                    .Add(New CComboBoxListItem("Ta", CResource.GetResource("SearchKey_Ta", "", "")))
                    .Add(New CComboBoxListItem("Na", CResource.GetResource("SearchKey_Na", "", "")))
                    .Add(New CComboBoxListItem("Ha", CResource.GetResource("SearchKey_Ha", "", "")))
                    .Add(New CComboBoxListItem("Ma", CResource.GetResource("SearchKey_Ma", "", "")))
                    .Add(New CComboBoxListItem("Ya", CResource.GetResource("SearchKey_Ya", "", "")))
                    .Add(New CComboBoxListItem("RaWa", CResource.GetResource("SearchKey_RaWa", "", "")))
                    ' The letter groups follow a phone keypad, Abc through Wxyz, then Other, in
                    ' the same keys and order as the other branch.
                    .Add(New CComboBoxListItem("Abc", CResource.GetResource("SearchKey_Abc", "", "")))
                    .Add(New CComboBoxListItem("Def", CResource.GetResource("SearchKey_Def", "", "")))
                    .Add(New CComboBoxListItem("Ghi", CResource.GetResource("SearchKey_Ghi", "", "")))
                    .Add(New CComboBoxListItem("Jkl", CResource.GetResource("SearchKey_Jkl", "", "")))
                    .Add(New CComboBoxListItem("Mno", CResource.GetResource("SearchKey_Mno", "", "")))
                    .Add(New CComboBoxListItem("Pqrs", CResource.GetResource("SearchKey_Prqs", "", "")))
                    .Add(New CComboBoxListItem("Tuv", CResource.GetResource("SearchKey_Tuv", "", "")))
                    .Add(New CComboBoxListItem("Wxyz", CResource.GetResource("SearchKey_Wxyz", "", "")))
                    .Add(New CComboBoxListItem("Other", CResource.GetResource("SearchKey_Other", "", "")))

                Else

                    .Add(New CComboBoxListItem("Abc", CResource.GetResource("SearchKey_Abc", "", "")))
                    .Add(New CComboBoxListItem("Def", CResource.GetResource("SearchKey_Def", "", "")))
                    .Add(New CComboBoxListItem("Ghi", CResource.GetResource("SearchKey_Ghi", "", "")))
                    .Add(New CComboBoxListItem("Jkl", CResource.GetResource("SearchKey_Jkl", "", "")))
                    .Add(New CComboBoxListItem("Mno", CResource.GetResource("SearchKey_Mno", "", "")))
                    .Add(New CComboBoxListItem("Pqrs", CResource.GetResource("SearchKey_Prqs", "", "")))
                    .Add(New CComboBoxListItem("Tuv", CResource.GetResource("SearchKey_Tuv", "", "")))
                    .Add(New CComboBoxListItem("Wxyz", CResource.GetResource("SearchKey_Wxyz", "", "")))
                    .Add(New CComboBoxListItem("Other", CResource.GetResource("SearchKey_Other", "", "")))

                End If


            End With

            Return alSearchKeyItemList

        End Function

        ''' <summary>
        ''' Returns the two languages in a fixed order: Other at index 0 and Zh_Cn at index 1.
        ''' </summary>
        Public Shared Function GetLanguageItemList(ByVal objDeviceInfo As CDevice) As ArrayList

            'コンボボックスのリストアイテムの値生成
            Dim alLanguageItemList As New ArrayList

            With alLanguageItemList

                '言語を記載する
                .Add(New CComboBoxListItem("Other", CResource.GetResource("Language_Other", "", "")))
                .Add(New CComboBoxListItem("Zh_Cn", CResource.GetResource("Language_Zh_Cn", "", "")))

            End With

            Return alLanguageItemList

        End Function

#End Region

    End Class

End Namespace
