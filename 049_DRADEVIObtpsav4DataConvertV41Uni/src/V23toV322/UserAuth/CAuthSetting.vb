Namespace V23toV322.UserAuth

	Public Class CAuthSetting
		''' <summary>
		''' Convert CAuthSetting object from V23 to V322
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting
			' Unlike the V23toV32 converters, this route passes through V40 before reaching V322.
			' The V40 step gets Nothing, so only dest reaches the final step.
			Return V40toV322.UserAuth.CAuthSetting.ConvertItem(V23toV40.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)

		End Function

		''' <summary>
		''' function convert AD domain info from V23 to V322
		''' </summary>
		''' <param name="dest">CActiveDirectoryDomainInfo</param>
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			' This converts one Active Directory domain info object, not a list. The V40 step gets
			' Nothing and dest goes to the V40toV322 step.
			Return V40toV322.UserAuth.CAuthSetting.ConvertList(V23toV40.UserAuth.CAuthSetting.ConvertList(source, Nothing), dest)
		End Function

	End Class

End Namespace
