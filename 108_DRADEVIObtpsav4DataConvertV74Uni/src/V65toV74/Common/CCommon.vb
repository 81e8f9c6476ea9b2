' Maps the V65 edit-state enumeration onto the V74 enumeration by matching member names, so each
' listed V65 state returns its V74 counterpart, for example Modified to Modified.
Imports DataV65 = DRADEVIO.bt.psa.v4.DataObjectV65
Imports DataV74 = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V65toV74.Common

	''' <summary>
	''' Commonクラス
	''' </summary>
	Public Class CCommon

		''' <summary>
		''' 編集状態を表すフラグ切換関数
		''' </summary>
		''' <param name="objEditFlag">編集状態を表すフラグ</param>
		''' <returns>編集状態を表すフラグ</returns>
		Public Shared Function GetEditFlag(objEditFlag As DataV65.Device.Common.CEnumDefine.EEditFlag) As DataV74.Device.Common.CEnumDefine.EEditFlag

			' retFlag is never assigned. A V65 value outside the seven cases below therefore falls
			' through and returns the enum's default value, 0.
			Dim retFlag As DataV74.Device.Common.CEnumDefine.EEditFlag

			Select Case objEditFlag
			    Case DataV65.Device.Common.CEnumDefine.EEditFlag.Modified
			        Return DataV74.Device.Common.CEnumDefine.EEditFlag.Modified
			    Case DataV65.Device.Common.CEnumDefine.EEditFlag.Appended
			        Return DataV74.Device.Common.CEnumDefine.EEditFlag.Appended
			    Case DataV65.Device.Common.CEnumDefine.EEditFlag.Deleted
			        Return DataV74.Device.Common.CEnumDefine.EEditFlag.Deleted
			    Case DataV65.Device.Common.CEnumDefine.EEditFlag.Registered
			        Return DataV74.Device.Common.CEnumDefine.EEditFlag.Registered
			    Case DataV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			        Return DataV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			    Case DataV65.Device.Common.CEnumDefine.EEditFlag.OnError
			        Return DataV74.Device.Common.CEnumDefine.EEditFlag.OnError
			    Case DataV65.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			        Return DataV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select

			Return retFlag
		End Function

	End Class

End Namespace
