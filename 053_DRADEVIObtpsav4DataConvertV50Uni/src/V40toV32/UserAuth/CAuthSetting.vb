' Converts V40 authentication settings and Active Directory domain info into their V32 forms by
' forwarding each call to DataConvertV40.UnityToUnity.V40toV32.UserAuth.CAuthSetting.
Imports CV30 = DRADEVIO.bt.psa.v3.DataObjectV32


Namespace V40toV32.UserAuth
'**********************************************
'* 
'* クラス名
'*      CAuthSetting
'* 機能
'*      認証設定クラス
'* 備考
'*      
'* 
'**********************************************
    Public Class CAuthSetting

		''' <summary>
		''' dest is passed on by reference, and the converted V32 settings come back as the return
		''' value.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As CV30.Device.UserAuth.CAuthSetting) As CV30.Device.UserAuth.CAuthSetting
			Return DataConvertV40.UnityToUnity.V40toV32.UserAuth.CAuthSetting.ConvertItem(source, dest)
		End Function

		''' <summary>
		''' Takes one domain-info object and returns one V32 object, not a collection.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			Return DataConvertV40.UnityToUnity.V40toV32.UserAuth.CAuthSetting.ConvertList(source)
		End Function


    End Class
End Namespace
