' Maps an edit flag to the same edit flag, case by case, so each of the seven named values passes
' through unchanged.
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
			Dim RetEditFlag As CEnumDefine.EEditFlag
			Select Case objEditFlag
				Case CEnumDefine.EEditFlag.Modified
					RetEditFlag = CEnumDefine.EEditFlag.Modified
					Exit Select
				Case CEnumDefine.EEditFlag.Appended
					RetEditFlag = CEnumDefine.EEditFlag.Appended
					Exit Select
				Case CEnumDefine.EEditFlag.Deleted
					RetEditFlag = CEnumDefine.EEditFlag.Deleted
					Exit Select
				Case CEnumDefine.EEditFlag.Registered
					RetEditFlag = CEnumDefine.EEditFlag.Registered
					Exit Select
				Case CEnumDefine.EEditFlag.NotRegistered
					RetEditFlag = CEnumDefine.EEditFlag.NotRegistered
					Exit Select
				Case CEnumDefine.EEditFlag.OnError
					RetEditFlag = CEnumDefine.EEditFlag.OnError
					Exit Select
				Case CEnumDefine.EEditFlag.OnErrorDuplicate
					RetEditFlag = CEnumDefine.EEditFlag.OnErrorDuplicate
					Exit Select
			End Select
			' A value that matches none of the seven cases leaves RetEditFlag unassigned, so the
			' enum's default zero value is returned.
			Return RetEditFlag
		End Function
	End Class
End Namespace
