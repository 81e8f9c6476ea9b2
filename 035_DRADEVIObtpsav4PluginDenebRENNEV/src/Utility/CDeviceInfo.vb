' Produces the item lists for two combo boxes: search keys chosen by the device's market area, and
' a fixed language list. Each item pairs a key string with text looked up through CResource. The
' lists are returned as untyped ArrayLists in display order.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v2.Library.Combo

Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library


Namespace Utility
    Public Class CDeviceInfo
        ''' <summary>
        ''' With blnAddNoSetting the list starts with a NoSetting item. Japan yields 18 items (nine
        ''' kana rows, eight alphabet groups, Other), and any other area yields 9 (eight alphabet
        ''' groups and Other). The optional first item raises these counts to 19 or 10.
        ''' </summary>
        Public Shared Function GetSearchKeyItemList(ByVal objDeviceInfo As DataObjectV71.CDevice, ByVal blnAddNoSetting As Boolean) As ArrayList
            ' A new list is built on every call, so a caller can change it without affecting other
            ' callers.
            Dim util As New ArrayList

            With util
                If blnAddNoSetting Then
                    ' NoSetting is paired with an empty string instead of a resource text.
                    .Add(New CComboBoxListItem("NoSetting", ""))

                End If

                ' In the Japanese market area, the kana row keys come first, followed by the
                ' alphabet groups. Every other area gets only the alphabet groups.
                Select Case objDeviceInfo.WhatIsMyMarketArea()
                    Case DataObjectV71.Device.Common.CEnumDefine.MarketAreaType.Japan
                        .Add(New CComboBoxListItem("Aa", CResource.GetResource("SearchKey_Aa")))
                        .Add(New CComboBoxListItem("Ka", CResource.GetResource("SearchKey_Ka")))
                        .Add(New CComboBoxListItem("Sa", CResource.GetResource("SearchKey_Sa")))
                        .Add(New CComboBoxListItem("Ta", CResource.GetResource("SearchKey_Ta")))
                        .Add(New CComboBoxListItem("Na", CResource.GetResource("SearchKey_Na")))
                        .Add(New CComboBoxListItem("Ha", CResource.GetResource("SearchKey_Ha")))
                        .Add(New CComboBoxListItem("Ma", CResource.GetResource("SearchKey_Ma")))
                        .Add(New CComboBoxListItem("Ya", CResource.GetResource("SearchKey_Ya")))
                        .Add(New CComboBoxListItem("RaWa", CResource.GetResource("SearchKey_RaWa")))

                        ' The alphabet groups use the same keys and resources as the other branch,
                        ' so a change to one group list has to be repeated in the other.
                        .Add(New CComboBoxListItem("Abc", CResource.GetResource("SearchKey_Abc")))
                        .Add(New CComboBoxListItem("Def", CResource.GetResource("SearchKey_Def")))
                        .Add(New CComboBoxListItem("Ghi", CResource.GetResource("SearchKey_Ghi")))
                        .Add(New CComboBoxListItem("Jkl", CResource.GetResource("SearchKey_Jkl")))
                        .Add(New CComboBoxListItem("Mno", CResource.GetResource("SearchKey_Mno")))
                        ' The key is Pqrs but the resource looked up is SearchKey_Prqs, so a
                        ' resource rename must keep that spelling.
                        .Add(New CComboBoxListItem("Pqrs", CResource.GetResource("SearchKey_Prqs")))
                        .Add(New CComboBoxListItem("Tuv", CResource.GetResource("SearchKey_Tuv")))
                        .Add(New CComboBoxListItem("Wxyz", CResource.GetResource("SearchKey_Wxyz")))

                        ' Other closes the list in both branches, after the alphabet groups.
                        .Add(New CComboBoxListItem("Other", CResource.GetResource("SearchKey_Other")))
                    ' Every market area value other than Japan falls here.
                    Case Else
                        .Add(New CComboBoxListItem("Abc", CResource.GetResource("SearchKey_Abc")))
                        .Add(New CComboBoxListItem("Def", CResource.GetResource("SearchKey_Def")))
                        .Add(New CComboBoxListItem("Ghi", CResource.GetResource("SearchKey_Ghi")))
                        .Add(New CComboBoxListItem("Jkl", CResource.GetResource("SearchKey_Jkl")))
                        .Add(New CComboBoxListItem("Mno", CResource.GetResource("SearchKey_Mno")))
                        .Add(New CComboBoxListItem("Pqrs", CResource.GetResource("SearchKey_Prqs")))
                        .Add(New CComboBoxListItem("Tuv", CResource.GetResource("SearchKey_Tuv")))
                        .Add(New CComboBoxListItem("Wxyz", CResource.GetResource("SearchKey_Wxyz")))

                        .Add(New CComboBoxListItem("Other", CResource.GetResource("SearchKey_Other")))
                End Select
            End With

            Return util
        End Function

        ''' <summary>
        ''' Always returns two items in this order: Other, then Zh_Cn.
        ''' </summary>
        Public Shared Function GetLanguageItemList(ByVal objDeviceInfo As DataObjectV71.CDevice) As ArrayList

            Dim util As New ArrayList
            With util
                .Add(New CComboBoxListItem("Other", CResource.GetResource("Language_Other")))
                .Add(New CComboBoxListItem("Zh_Cn", CResource.GetResource("Language_Zh_Cn")))
            End With

            Return util
        End Function
    End Class
End Namespace
