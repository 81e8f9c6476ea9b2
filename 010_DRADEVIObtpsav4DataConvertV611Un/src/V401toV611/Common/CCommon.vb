' Maps a V401 edit-state flag onto the V611 enumeration member of the same name, with one case per
' state.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common

Namespace V401toV611.Common
Public Class CCommon

	''' <summary>
	''' 共通機能 EditFlag を取得します。
	''' </summary>
	''' <param name="objEditFlag"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	''' <history>	2013/12/20	新規作成</history>
	Public Shared Function GetEditFlag(objEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As DataObjectV611.Device.Common.CEnumDefine.EEditFlag
		' Matching is by member and not by number, so the two enums can number their members
		' differently without changing the result.
		Select Case objEditFlag
		    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
		        Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
		    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
		        Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
		    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
		        Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
		    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
		        Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
		    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
		        Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
		    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
		        Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
		    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
		        Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			' A value that matches none of the seven cases falls through to the end of the
			' function, which then returns the default value of the V611 enum, that is, the member
			' whose value is zero.
			Case Else
		End Select
	End Function

End Class
End Namespace
