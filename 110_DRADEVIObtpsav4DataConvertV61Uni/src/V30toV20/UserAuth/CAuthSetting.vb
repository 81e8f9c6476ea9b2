' Converts user-authentication settings and their Active Directory domain information from V30 to
' V20 in two steps. The first step goes from V30 to V23 in DataConvertV61, and the second from V23
' to V20 in DataConvertV23.
Imports DRADEVIO.bt.psa.v2
Namespace V30toV20.UserAuth

	Public Class CAuthSetting

#Region "ConvertItem"
		''' <summary>
		''' Only the final step gets the ByRef dest; the V23 intermediate is requested with Nothing
		''' as destination.
		''' </summary>
		Public Overloads Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting) As v2.DataObject.Device.UserAuth.CAuthSetting

			Dim v30AuthSetting As v3.DataObjectV30.Device.UserAuth.CAuthSetting = source
			Dim v23AuthSetting As v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing

			v23AuthSetting = v4.DataConvertV61.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(v30AuthSetting, Nothing)

			Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(v23AuthSetting, dest)

		End Function
#End Region

#Region "ConvertList"
		''' <summary>
		''' Although the method is named ConvertList, the domain information is a single
		''' CActiveDirectoryDomainInfo value, not a collection type.
		''' </summary>
		Public Overloads Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

			Dim v23ActiveDirectoryDomain As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v4.DataConvertV61.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(source)

			Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(v23ActiveDirectoryDomain)

		End Function
#End Region

	End Class

End Namespace
