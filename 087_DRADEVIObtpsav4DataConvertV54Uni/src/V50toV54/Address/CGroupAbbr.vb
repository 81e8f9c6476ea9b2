#Region " Imports "

Imports DRADEVIO.BizCore.v1.Data

Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports V54 = DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V50toV54.Common

#End Region

Namespace V50toV54.Address

	' ********************************************************************************
	'  Class Name			: CGroupAbbr.vb
	'  Outline				: CGroupAbbr.vb class implementation
	'  Date creation		: 2010/05/14
	'  Last modification	: -
	'  Remarks				: - 
	' ********************************************************************************

	Public Class CGroupAbbr

		''' <summary>
		''' Order is kept: the n-th source element becomes the n-th destination element, and an
		''' empty source yields an empty collection.
		''' </summary>
		Public Shared Function Convert(ByVal sourceList As V50.Device.Address.CGroupAbbrCollection) As V54.Device.Address.CGroupAbbrCollection

			' 変換オブジェクトの準備
			Dim destList As New V54.Device.Address.CGroupAbbrCollection

			' Copy
			For Each source As V50.Device.Address.CGroupAbbr In sourceList
				destList.Add(Convert(source))
			Next

			Return destList
		End Function

		Public Shared Function Convert(ByVal source As V50.Device.Address.CGroupAbbr) As V54.Device.Address.CGroupAbbr

			' 変換オブジェクトの準備
			Dim dest As New V54.Device.Address.CGroupAbbr()

			'v50のプロパティにない項目を操作せしつつ、デフォルト値を設定する
			dest.SetDefault(True)

			' Copy
			With dest
				.GroupAbbrNo = source.GroupAbbrNo
				.Name = source.Name
				.SendGroup = source.SendGroup
				' A new list is built and filled item by item, so the v5.4 object never holds the
				' v5.0 list instance.
				.AbbrNoList = New V54.Device.Address.Parameter.CAbbrNoList()
				For Each item As String In source.AbbrNoList
					.AbbrNoList.Add(item)
				Next

				'v5.0 から v5.4 へのコンバート時、SendModeType は未使用とする
				'  ※指摘66としてメモ2009/08/14
				.Model = source.Model
				' Only these three fields are written into the ReferLicence object that dest
				' already holds.
				.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
				' The v5.0 edit flag is mapped to the v5.4 enum rather than copied.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			End With

			Return dest
		End Function
	End Class
End Namespace
