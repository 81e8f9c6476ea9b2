' Converts address-book group entries from V53 to V422 objects, one at a time or for a whole
' collection, with the collection overload converting every source entry in order. Each entry
' starts from V422 defaults and then has its members copied explicitly.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV422.common

Namespace V53toV422.Address
Public Class CGroupAbbr

#Region "[Convert]"
    ''' <summary>
    ''' 一括変換用にVerUpデータを使う
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks>  </remarks>
	Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CGroupAbbrCollection) As DataObjectV422.Device.Address.CGroupAbbrCollection

        ' Collection作成
		Dim destList As New DataObjectV422.Device.Address.CGroupAbbrCollection

		For Each source As DataObjectV53.Device.Address.CGroupAbbr In sourceList

            destList.Add(Convert(source))

		Next

		Return destList

	End Function

    ''' <summary>
    ''' Convert
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks>  </remarks>
	Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CGroupAbbr) As DataObjectV422.Device.Address.CGroupAbbr

		Dim dest As New DataObjectV422.Device.Address.CGroupAbbr
		dest.SetDefault(True)

		dest.GroupAbbrNo = source.GroupAbbrNo
		dest.Name = source.Name
		dest.SendGroup = source.SendGroup

		dest.AbbrNoList = New DataObjectV422.Device.Address.Parameter.CAbbrNoList
		' A new member list replaces the default one, and each abbreviation number string is added
		' in source order, duplicates included.
		For Each item As String In source.AbbrNoList
			dest.AbbrNoList.Add(item)
		Next

		dest.Model = source.Model

		' Licence
		dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
		dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
		dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

		'個別
		dest.EditFlag = V53toV422.Common.CCommon.GetEditFlag(source.EditFlag)

		Return dest

	End Function
#End Region

End Class
End Namespace
