Imports V23Device = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30Device = DRADEVIO.bt.psa.v3.DataObjectV30.Device

Namespace V30toV23.UserAuth
	''' <summary>
	''' Forwards V30 to V23 authentication settings to the V30 converter. No value is mapped in this
	''' class.
	''' </summary>
	Public Class CAuthSetting

		''' <summary>
		''' Convert AuthSetting from V30 to V23.
		''' </summary>
		''' <param name="source">The source AuthSetting object to be Converted: DataObjectV30</param>
		''' <param name="dest">The destination AuthSetting V23</param>
		''' <returns>The Resulting AuthSetting object</returns>
		''' <remarks>
		''' The Version 30 datas are converted to the Version 23 dataobject.
		''' </remarks>
		Public Shared Function ConvertItem( _
				ByVal source As V30Device.UserAuth.CAuthSetting, _
				ByRef dest As V23Device.UserAuth.CAuthSetting _
		) As V23Device.UserAuth.CAuthSetting
			' dest is ByRef, so a destination created by the V30 converter can reach the caller.
			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(source, dest)
		End Function

		''' <summary>
		''' Convert ActiveDirectoryDomainInfo from V30 to V23.
		''' </summary>
		''' <param name="source">The source ActiveDirectoryDomainInfo object to be Converted: DataObjectV30</param>
		''' <returns>The Resulting ActiveDirectoryDomainInfo object</returns>
		''' <remarks>
		''' The Version 30 datas are converted to the Version 23 dataobject.
		''' </remarks>
		Public Shared Function ConvertList( _
				ByVal source As V30Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
		) As V23Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			' Takes and returns a single CActiveDirectoryDomainInfo, not a collection.
			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(source)
		End Function

	End Class
End Namespace
