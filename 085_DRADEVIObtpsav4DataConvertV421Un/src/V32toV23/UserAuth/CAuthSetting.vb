' Converts V3.2 authentication settings and Active Directory domain information into V2.3 data
' objects. Each value first passes through V32toV30, then through V30toV23, and that second result
' is returned.
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V32toV30
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV23
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace V32toV23.UserAuth
Public Class CAuthSetting
#Region "コンポーネントをコピーする(Object指定)"
	Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
		' The V32toV30 step gets Nothing, so the ByRef dest reaches only the V30toV23 step.
		Return V30toV23.UserAuth.CAuthSetting.ConvertItem(V32toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)
	End Function
#End Region
#Region "新規追加項目(コレクション作成なし)"
	Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
		' This converts a single domain-info object, not a collection, through the same two steps.
		Return V30toV23.UserAuth.CAuthSetting.ConvertList(V32toV30.UserAuth.CAuthSetting.ConvertList(source))
	End Function
#End Region
End Class
End Namespace
