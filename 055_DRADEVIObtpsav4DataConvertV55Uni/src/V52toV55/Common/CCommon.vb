Namespace V52toV55.Common
	''' <summary>
	''' コモンのメソッドを持つクラス
	''' </summary>
	Public Class CCommon

		''' <summary>
		''' 2012.12.28 Warning IF #11278
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV52.Device.Common.CEnumDefine.EEditFlag) As DataObjectV55.Device.Common.CEnumDefine.EEditFlag
			' Each V52 edit flag maps to the V55 member of the same name. A value not listed falls
			' through, and the function then returns the enum's zero value. A flag added to V52
			' therefore needs its own Case here.
			Select Case objEditFlag
				Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Changed
					Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Changed
				Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Created
					Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Created
				Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.None
					Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.None
				Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Removed
					Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Removed
				Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.ChangedOfCreated
					Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.ChangedOfCreated
				Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.CreatedOfRemoved
					Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.CreatedOfRemoved
				Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.ChangedOfCreatedOfRemoved
					Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.ChangedOfCreatedOfRemoved
			End Select
		End Function
	End Class
End Namespace
