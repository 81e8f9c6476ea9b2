' Converts V345 group-abbreviation records into newly created V54 objects, either one at a time or
' as a whole collection. The collection overload walks the source in order and passes each item to
' the single-item overload, so the result has one entry per source entry. The item overload starts
' from a defaulted V54 object and overwrites it field by field, including the referral-licence
' values and the edit flag.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V345toV54.Common

Namespace V345toV54.Address

	''' <summary>グループアドレス短縮コンバーター </summary>
	''' <remarks>グループアドレス短縮情報のコンバーター
	''' </remarks>
	Public Class CGroupAbbr
		''' <summary> 短縮コレクションの変換 </summary>
		''' <param name="sourceList">変換元オブジェクト</param>
		''' <returns>変換先オブジェクト</returns>
		''' <remarks>変換先オブジェクトはnewで生成して返す</remarks>
		Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV345.Device.Address.CGroupAbbrCollection) As DataObjectV54.Device.Address.CGroupAbbrCollection
			' sourceList must not be Nothing, because a For Each over Nothing raises an exception.
			Dim objDest As New DataObjectV54.Device.Address.CGroupAbbrCollection

			Dim sourceChild As DataObjectV345.Device.Address.CGroupAbbr
			For Each sourceChild In sourceList
				objDest.Add(Convert(sourceChild))
			Next

			Return objDest
		End Function

		''' <summary> ShortAddressの変換 </summary>
		''' <param name="source">変換元オブジェクト</param>
		''' <returns>変換先オブジェクト</returns>
		''' <remarks></remarks>
		Public Overloads Shared Function Convert(ByVal source As DataObjectV345.Device.Address.CGroupAbbr) As DataObjectV54.Device.Address.CGroupAbbr
			Dim objDest As New DataObjectV54.Device.Address.CGroupAbbr

			' Defaults are applied first, so any V54 field that is not copied below keeps its
			' default value instead of being left unset.
			objDest.SetDefault(True)
			objDest.GroupAbbrNo = source.GroupAbbrNo
			objDest.Name = source.Name
			objDest.SendGroup = source.SendGroup

			' A new list is built and filled entry by entry, so the destination never shares the
			' source's list object.
			objDest.AbbrNoList = New DataObjectV54.Device.Address.Parameter.CAbbrNoList
			Dim strAbbrNo As String
			For Each strAbbrNo In source.AbbrNoList
				objDest.AbbrNoList.Add(strAbbrNo)
			Next

			objDest.Model = source.Model

			' ReferLicence is not created here; the three values go into the object that the
			' freshly defaulted destination already holds.
			objDest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
			objDest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			objDest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

			'Static２対応 ADD BEGIN 2009.01.22
			objDest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			'Static２対応 ADD END 2009.01.22

			Return objDest

		End Function

	End Class
End Namespace
