Imports DRADEVIO.bt.psa.v4

Imports CItem = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting
Imports CDest = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting
Imports CItemCollection = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
Imports CDestCollection = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
Imports CConvert = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV34.UserAuth.CAuthSetting

Namespace V42toV34.UserAuth
	Public Class CAuthSetting
		''' <summary>
		''' Convert CAuthSetting
		''' </summary>
		''' <param name="source"> original data</param>
		''' <param name="dest"> new data</param>
		''' <returns>New data</returns>
		Public Shared Function ConvertItem(ByVal source As CItem, _
											  ByRef dest As CDest) As CDest
			' Forwards through the CConvert alias to the 4.2 library. dest is passed on by
			' reference as received.
			Return CConvert.ConvertItem(source, dest)
		End Function

		''' <summary>
		''' Convert CActiveDirectoryDomainInfo Collection
		''' </summary>
		''' <param name="source"> original data</param>
		''' <returns>New data</returns>
		Public Shared Function ConvertList(ByVal source As CItemCollection) _
											As CDestCollection
			' Despite the CItemCollection alias, the argument is a single
			' CActiveDirectoryDomainInfo. The V34 result is returned, not written into an
			' argument.
			Return CConvert.ConvertList(source)
		End Function

	End Class
End Namespace
