' Sets the edit flag of every entry in a scan setting's subject, content, prefix and suffix lists
' from the entry's own content. Subject and content entries follow their IsEntry flag. Prefix and
' suffix entries count as registered only when their text is non-empty.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV515s

Namespace SdkLibV515s.Converter
Public Class CAddressConverter

	''' <summary>
	''' Works in place on the items of dest; ByRef never replaces dest itself, and an empty list
	''' simply leaves its loop unrun.
	''' </summary>
	Public Shared Sub SetToScanSettingFromSdk(ByRef dest As CScan)

		For iLoop As Integer = 0 To dest.SubjectSettingList.Count - 1
			If dest.SubjectSettingList.Item(iLoop).IsEntry = True Then
				dest.SubjectSettingList.Item(iLoop).EditFlag = EEditFlag.Registered
			Else
				dest.SubjectSettingList.Item(iLoop).EditFlag = EEditFlag.NotRegistered

			End If
		Next

		For iLoop As Integer = 0 To dest.ContentSettingList.Count - 1
			If dest.ContentSettingList.Item(iLoop).IsEntry = True Then
				dest.ContentSettingList.Item(iLoop).EditFlag = EEditFlag.Registered
			Else
				dest.ContentSettingList.Item(iLoop).EditFlag = EEditFlag.NotRegistered

			End If
		Next

		
		' Here registration is judged by the text itself: Nothing and "" both give NotRegistered,
		' while any other text, even a single space, gives Registered.
		For iLoop As Integer = 0 To dest.PrefixSettingList.Count - 1
			If dest.PrefixSettingList.Item(iLoop).Prefix Is Nothing OrElse "".Equals(dest.PrefixSettingList.Item(iLoop).Prefix) Then
				dest.PrefixSettingList.Item(iLoop).EditFlag = EEditFlag.NotRegistered
			Else
				dest.PrefixSettingList.Item(iLoop).EditFlag = EEditFlag.Registered
			End If

		Next
		
		For iLoop As Integer = 0 To dest.SuffixSettingList.Count - 1
			If dest.SuffixSettingList.Item(iLoop).Suffix Is Nothing OrElse "".Equals(dest.SuffixSettingList.Item(iLoop).Suffix) Then
				dest.SuffixSettingList.Item(iLoop).EditFlag = EEditFlag.NotRegistered
			Else
				dest.SuffixSettingList.Item(iLoop).EditFlag = EEditFlag.Registered
			End If

		Next
		
	End Sub
End Class
End Namespace
