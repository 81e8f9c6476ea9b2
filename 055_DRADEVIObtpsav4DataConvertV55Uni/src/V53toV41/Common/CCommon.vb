#Region "Imports"


Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV53

#End Region 'Imports

Namespace V53toV41.Common
	''' <summary>
	''' Helpers shared by the V53 to V41 converters.
	''' </summary>
	Public Class CCommon

#Region "Method"
		''' <summary>
		''' V53.1.1のデータオブジェクトのEditFlag要素をV41に変換し取得する
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag
			' Each V53 edit flag maps to the V41 flag of the same name. Any other value falls
			' through, and the function then returns the V41 enum value 0.
			Select Case objEditFlag
				Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NeedUpload
					Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NeedUpload
				Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NoEdit
					Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NoEdit
				Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NeedDelete
					Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NeedDelete
				Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NeedAdd
					Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NeedAdd
				Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Uploaded
					Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Uploaded
				Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DeleteApplied
					Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.DeleteApplied
				Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.AddCancel
					Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.AddCancel
			End Select

		End Function

#End Region 'Method

	End Class
End Namespace
