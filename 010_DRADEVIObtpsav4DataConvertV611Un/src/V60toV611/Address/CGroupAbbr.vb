' Converts V60 group abbreviated-dial entries to V611, singly or as a whole collection with no
' filtering, by starting from SetDefault(True) defaults and copying each field explicitly.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V60toV611.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports V60 = DRADEVIO.bt.psa.v4.DataObjectV60
Imports V611 = DRADEVIO.bt.psa.v4.DataObjectV611


Namespace V60toV611.Address
    Public Class CGroupAbbr
#Region " 短縮項目変換処理 "

        Public Shared Function Convert(ByVal sourceList As V60.Device.Address.CGroupAbbrCollection) As V611.Device.Address.CGroupAbbrCollection
            Dim convertedList As New V611.Device.Address.CGroupAbbrCollection
            For Each source As V60.Device.Address.CGroupAbbr In sourceList
                convertedList.Add(Convert(source))
            Next
            Return convertedList
        End Function

        ''' <summary>
        ''' グループ短縮項目変換処理
        ''' </summary>
        Public Shared Function Convert(ByVal source As V60.Device.Address.CGroupAbbr) As V611.Device.Address.CGroupAbbr
            Dim convertedItem As New V611.Device.Address.CGroupAbbr
            convertedItem.SetDefault(True)
            convertedItem.GroupAbbrNo = source.GroupAbbrNo
            convertedItem.Name = source.Name
            convertedItem.SendGroup = source.SendGroup
            ' A new list replaces the default one and receives each member number in source order,
            ' duplicates included.
            convertedItem.AbbrNoList = New DataObjectV611.Device.Address.Parameter.CAbbrNoList
            For Each AbbrNoList As String In source.AbbrNoList
                convertedItem.AbbrNoList.Add(AbbrNoList)
            Next
            convertedItem.Model = source.Model
            ' Unlike CAbbr.ConvertItem, all three licence values are copied from the source,
            ' written into the ReferLicence object the new entry already holds.
            convertedItem.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            convertedItem.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            convertedItem.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
            '変換が必要な属性については変換をしてから代入する。
            convertedItem.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return convertedItem
        End Function
#End Region
    End Class
End Namespace
