Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common

Namespace V52toV512s.Common
	Public Class CCommon

		''' <summary>
		''' convert EEditFlag
		''' </summary>
		''' <param name="objEditFlag">[In]objEditFlag</param>
		''' <returns>a value of CEnumDefine.EEditFlag.</returns>
		''' <remarks></remarks>
		Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
			' Each listed value maps to itself. A value outside these cases leaves RetEditFlag at
			' its default, the enum's zero value, so it is never passed through unchanged.
			Dim RetEditFlag As CEnumDefine.EEditFlag
			Select Case objEditFlag
				Case CEnumDefine.EEditFlag.Move
					RetEditFlag = CEnumDefine.EEditFlag.Move
					Exit Select
				Case CEnumDefine.EEditFlag.None
					RetEditFlag = CEnumDefine.EEditFlag.None
					Exit Select
				Case CEnumDefine.EEditFlag.Add
					RetEditFlag = CEnumDefine.EEditFlag.Add
					Exit Select
				Case CEnumDefine.EEditFlag.Edit
					RetEditFlag = CEnumDefine.EEditFlag.Edit
					Exit Select
				Case CEnumDefine.EEditFlag.Delete
					RetEditFlag = CEnumDefine.EEditFlag.Delete
					Exit Select
				Case CEnumDefine.EEditFlag.DeleteSet
					RetEditFlag = CEnumDefine.EEditFlag.DeleteSet
					Exit Select
				Case CEnumDefine.EEditFlag.ExtraRead
					RetEditFlag = CEnumDefine.EEditFlag.ExtraRead
					Exit Select
			End Select
			Return RetEditFlag
		End Function
	End Class
End Namespace
