' Converts authentication settings and Active Directory domain information from V23 to V66 through
' V30 objects. The first stage is always given Nothing as its destination, and the caller's dest
' goes only to the second.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V23toV66.UserAuth
	Public Class CAuthSetting

		''' <summary>
		''' IsMonochrom is not used to reach V30; it only steers the V30toV66 stage, which also
		''' receives the caller's dest.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CAuthSetting, ByVal IsMonochrom As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CAuthSetting
            Dim objAuthSetting As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting

            'V2→V3
            objAuthSetting = V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            'V3→V4
            Return V30toV66.UserAuth.CAuthSetting.ConvertItem(objAuthSetting, dest, IsMonochrom)
        End Function

		''' <summary>
		''' Converts a single CActiveDirectoryDomainInfo object in the same two steps; the
		''' intermediate V30 object is built with Nothing as destination and the caller's dest is
		''' passed only to the second stage.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			Dim objActiveDirectoryDomainInfo As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			'V2→V3
			objActiveDirectoryDomainInfo = V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing)

			'V3→V4
			Return V30toV66.UserAuth.CAuthSetting.ConvertList(objActiveDirectoryDomainInfo, dest)

		End Function

	End Class
End Namespace
