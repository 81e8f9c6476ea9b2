' Maps a V41 component edit flag to the V32 enum member of the same name. Matching goes by member
' name through an explicit Select Case rather than a numeric cast, so the two enums need not share
' underlying values.
Imports V32Common = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common
Imports V41Common = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Namespace V41toV32.Common

Public Class CCommon

#Region " Public Methods "

	''V41 to V32の場合：ComponentのEdit flagを変換する

	' ********************************************************************************
	'！ <メソッド> 
	'！ 機能    : Component Edit flag変換
	'！ 返り値  : V32 Component Edit flag
	'！ 引数    : objEditFlag : V41 Component Edit flag
	' ********************************************************************************
	Public Shared Function GetEditFlag(ByVal objEditFlag As V41Common.CEnumDefine.EEditFlag) As V32Common.CEnumDefine.EEditFlag
		' This is never assigned, so it holds the V32 enum's zero value. It becomes the result for
		' any V41 flag outside the seven cases below.
		Dim editFlag As V32Common.CEnumDefine.EEditFlag

		Select Case objEditFlag
		    Case V41Common.CEnumDefine.EEditFlag.Modified
		        Return V32Common.CEnumDefine.EEditFlag.Modified
		    Case V41Common.CEnumDefine.EEditFlag.Appended
		        Return V32Common.CEnumDefine.EEditFlag.Appended
		    Case V41Common.CEnumDefine.EEditFlag.Deleted
		        Return V32Common.CEnumDefine.EEditFlag.Deleted
		    Case V41Common.CEnumDefine.EEditFlag.Registered
		        Return V32Common.CEnumDefine.EEditFlag.Registered
		    Case V41Common.CEnumDefine.EEditFlag.NotRegistered
		        Return V32Common.CEnumDefine.EEditFlag.NotRegistered
		    Case V41Common.CEnumDefine.EEditFlag.OnError
		        Return V32Common.CEnumDefine.EEditFlag.OnError
		    Case V41Common.CEnumDefine.EEditFlag.OnErrorDuplicate
		        Return V32Common.CEnumDefine.EEditFlag.OnErrorDuplicate
		End Select
		' Reached only when objEditFlag matched none of the cases, for example an undefined
		' integer cast into the V41 enum.
		Return editFlag
	End Function

#End Region


End Class
End Namespace
