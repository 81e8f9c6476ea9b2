' Maps each V53 edit flag value to the V41 edit flag of the same name, one case per member, so
' converted objects keep their edit state.
#Region "Imports"


Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV53

#End Region 'Imports

Namespace V53toV41.Common
	Public Class CCommon

#Region "Method"
		''' <summary>
		''' V53.1.1のデータオブジェクトのEditFlag要素をV41に変換し取得する
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag
			' A value without a case returns the default (zero) value of the V41 enum, because the
			' function then ends without a Return. A V53 member without a case maps to that same
			' default.
			Select Case objEditFlag
				Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
				    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
				Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
				    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
				Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
				    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
				Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
				    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
				Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
				Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
				    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
				Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
				    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select

		End Function

#End Region 'Method

	End Class
End Namespace
