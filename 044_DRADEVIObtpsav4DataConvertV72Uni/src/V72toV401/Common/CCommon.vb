' Maps a V72 record edit flag onto the V401 edit flag of the same name.
Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V72toV401.Common
Public Class CCommon

	''' <summary>
	''' Matches each of the seven V72 members by name and returns the same-named V401 member, so the
	''' two enums need not share numeric values. A value outside those seven falls through to
	''' objRet, which is never assigned, so the V401 enum's default value is returned.
	''' </summary>
	Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObjectV401.Device.Common.CEnumDefine.EEditFlag
		Dim objRet As DataObjectV401.Device.Common.CEnumDefine.EEditFlag
		Select Case objEditFlag
		    Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
		        Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
		    Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
		        Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
		    Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
		        Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
		    Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
		        Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
		    Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
		        Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
		    Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
		        Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
		    Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
		        Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
		End Select
		Return objRet
	End Function

End Class
End Namespace
