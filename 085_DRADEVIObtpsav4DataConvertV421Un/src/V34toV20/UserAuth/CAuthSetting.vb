' Converts the V34 authentication setting and its Active Directory domain info to the V2 data
' objects by running V34 to V30, V30 to V23, then V23 to V20.
Namespace V34toV20.UserAuth

	Public Class CAuthSetting

		''' <summary>
		'''V34のCAuthSettingからV2のCAuthSettingへの変換を行う
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting _
		   , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting

			' Nothing is passed as dest to both intermediate stages, and only the final V23-to-V20
			' call gets the caller's dest. Unlike in CWeeklyTimer, no instance is created here
			' when dest is Nothing.
			Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = V34toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
			Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = V30toV23.UserAuth.CAuthSetting.ConvertItem(objV30, Nothing)

			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(objV23, dest)

		End Function

		''' <summary>
		'''V34のCActiveDirectoryDomainInfoからV2のCActiveDirectoryDomainInfoへのコレクション変換を行う
		''' </summary>
		''' <param name="source">変換元のCActiveDirectoryDomainInfoコレクションを指定します。</param>
		''' <returns>変換後のCActiveDirectoryDomainInfoコレクションを返します。</returns>
		Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			' Each stage's returned domain info feeds the next one, and no dest is involved.
			Dim objV30List As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V34toV30.UserAuth.CAuthSetting.ConvertList(source)
			Dim objV23List As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V30toV23.UserAuth.CAuthSetting.ConvertList(objV30List)
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(objV23List)
		End Function

	End Class


End Namespace
