' Builds the combo box item lists for search keys and languages. GetSearchKeyItemList chooses its
' items from the device's market area. Japan gets nine keys, Aa through RaWa, followed by the same
' nine keys that every other area gets, Abc through Other. A NoSetting item can be placed at the
' top. GetLanguageItemList returns the same two items, Other and Zh_Cn, for any device.
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common

Namespace Utility
    Public Class CDeviceInfo

        ''' <summary>
        ''' 検索キーリスト情報の取得
        ''' </summary>
        ''' <param name="objDeviceInfo">取得デバイス情報</param>
        ''' <param name="blnAddNoSetting">NoSetting項目有無</param>
        Public Shared Function GetSearchKeyItemList(objDeviceInfo As DataObjectV67.CDevice, _
                                                    blnAddNoSetting As Boolean) As ArrayList

            ' A new ArrayList is built on every call, so callers can change the result without
            ' affecting later calls.
            Dim objSearchKeyList As ArrayList = New ArrayList
            With objSearchKeyList
                'NoSetting項目追加
                If blnAddNoSetting Then .Add(New CComboBoxListItem("NoSetting", ""))

                'マーケットエリア判定
                Dim enmMarketAreaType As CEnumDefine.MarketAreaType = objDeviceInfo.WhatIsMyMarketArea
                If enmMarketAreaType = CEnumDefine.MarketAreaType.JAPAN Then
                    '日本リスト
                    .Add(New CComboBoxListItem("Aa", CResource.GetResource("SearchKey_Aa")))
                    .Add(New CComboBoxListItem("Ka", CResource.GetResource("SearchKey_Ka")))
                    .Add(New CComboBoxListItem("Sa", CResource.GetResource("SearchKey_Sa")))
                    .Add(New CComboBoxListItem("Ta", CResource.GetResource("SearchKey_Ta")))
                    .Add(New CComboBoxListItem("Na", CResource.GetResource("SearchKey_Na")))
                    .Add(New CComboBoxListItem("Ha", CResource.GetResource("SearchKey_Ha")))
                    .Add(New CComboBoxListItem("Ma", CResource.GetResource("SearchKey_Ma")))
                    .Add(New CComboBoxListItem("Ya", CResource.GetResource("SearchKey_Ya")))
                    .Add(New CComboBoxListItem("RaWa", CResource.GetResource("SearchKey_RaWa")))
                    ' From here on the Japan list is the same, item for item, as the list in the
                    ' Else branch.
                    .Add(New CComboBoxListItem("Abc", CResource.GetResource("SearchKey_Abc")))
                    .Add(New CComboBoxListItem("Def", CResource.GetResource("SearchKey_Def")))
                    .Add(New CComboBoxListItem("Ghi", CResource.GetResource("SearchKey_Ghi")))
                    .Add(New CComboBoxListItem("Jkl", CResource.GetResource("SearchKey_Jkl")))
                    .Add(New CComboBoxListItem("Mno", CResource.GetResource("SearchKey_Mno")))
                    .Add(New CComboBoxListItem("Pqrs", CResource.GetResource("SearchKey_Prqs")))
                    .Add(New CComboBoxListItem("Tuv", CResource.GetResource("SearchKey_Tuv")))
                    .Add(New CComboBoxListItem("Wxyz", CResource.GetResource("SearchKey_Wxyz")))
                    .Add(New CComboBoxListItem("Other", CResource.GetResource("SearchKey_Other")))
                Else
                    '日本リスト以外
                    .Add(New CComboBoxListItem("Abc", CResource.GetResource("SearchKey_Abc")))
                    .Add(New CComboBoxListItem("Def", CResource.GetResource("SearchKey_Def")))
                    .Add(New CComboBoxListItem("Ghi", CResource.GetResource("SearchKey_Ghi")))
                    .Add(New CComboBoxListItem("Jkl", CResource.GetResource("SearchKey_Jkl")))
                    .Add(New CComboBoxListItem("Mno", CResource.GetResource("SearchKey_Mno")))
                    .Add(New CComboBoxListItem("Pqrs", CResource.GetResource("SearchKey_Prqs")))
                    .Add(New CComboBoxListItem("Tuv", CResource.GetResource("SearchKey_Tuv")))
                    .Add(New CComboBoxListItem("Wxyz", CResource.GetResource("SearchKey_Wxyz")))
                    .Add(New CComboBoxListItem("Other", CResource.GetResource("SearchKey_Other")))
                End If

            End With

            Return objSearchKeyList

        End Function


        ''' <summary>
        ''' 言語リスト情報の取得
        ''' </summary>
        ''' <param name="objDeviceInfo">取得デバイス情報</param>
        Public Shared Function GetLanguageItemList(objDeviceInfo As DataObjectV67.CDevice) As ArrayList

            Dim objLanguageList As ArrayList = New ArrayList
            With objLanguageList
                'リスト作成 Veryパラメータのため、その他とZh_cnのみ
                .Add(New CComboBoxListItem("Other", CResource.GetResource("Language_Other")))
                .Add(New CComboBoxListItem("Zh_Cn", CResource.GetResource("Language_Zh_Cn")))
            End With

            Return objLanguageList

        End Function

    End Class
End Namespace
