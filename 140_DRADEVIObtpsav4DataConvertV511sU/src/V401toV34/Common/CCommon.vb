' Maps the V401 edit-state flag of a record onto the V34 flag, so converters can carry each item's
' modified, appended, deleted, registered or error state across versions. Values are paired by
' enum member name, one case per member.
Imports DataObjectV401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34


Namespace V401toV34.Common
	Public Class CCommon


		''' <summary>
		''' Each of the seven listed V401 members returns the V34 member of the same name. A value
		''' that matches none of them falls out of the Select, and the function then returns the V34
		''' enum's default value of zero.
		''' </summary>
		Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As DataObjectV34.Device.Common.CEnumDefine.EEditFlag

			Select Case objEditFlag
			    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
			        Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
			    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
			        Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
			    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
			        Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
			    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
			        Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
			    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			        Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
			    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
			        Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
			    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			        Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
			End Select

		End Function

	End Class
End Namespace
