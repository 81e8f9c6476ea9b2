' Sets the EditFlag of every scan subject, content, prefix and suffix setting to Registered or
' Deleted. Subject and content entries follow their IsEntry value, while prefix and suffix entries
' follow whether their text is present.
Namespace SdkLibV55.Converter
Public Class CAddressConverter

    ''' <summary>
    ''' Each flag is rewritten in place on the shared list entries. Neither dest nor any of its four
    ''' lists may be Nothing, and an empty list changes nothing.
    ''' </summary>
    Public Shared Sub SetToScanSettingFromSdk(ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.CScan)
        'Registration status for various
        Dim i As Integer
        For i = 0 To dest.SubjectSettingList.Count - 1
            ' If IsEntry is True the flag becomes Registered, and if False it becomes Deleted.
            If dest.SubjectSettingList(i).IsEntry Then
                dest.SubjectSettingList(i).EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
            Else
                dest.SubjectSettingList(i).EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
            End If
        Next
        Dim j As Integer
        For j = 0 To dest.ContentSettingList.Count - 1
            If dest.ContentSettingList(j).IsEntry Then
                dest.ContentSettingList(j).EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
            Else
                dest.ContentSettingList(j).EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
            End If
        Next
        Dim k As Integer
        For k = 0 To dest.PrefixSettingList.Count - 1
            ' A prefix that is Nothing or "" is marked Deleted. Any other text, even " ", is
            ' marked Registered.
            If dest.PrefixSettingList(k).Prefix Is Nothing OrElse "".Equals(dest.PrefixSettingList(k).Prefix) Then
                dest.PrefixSettingList(k).EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
            Else
                dest.PrefixSettingList(k).EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
            End If
        Next
        Dim l As Integer
        For l = 0 To dest.SuffixSettingList.Count - 1
            ' Suffixes follow the same rule as prefixes: missing or empty text means Deleted.
            If dest.SuffixSettingList(l).Suffix Is Nothing OrElse "".Equals(dest.SuffixSettingList(l).Suffix) Then
                dest.SuffixSettingList(l).EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
            Else
                dest.SuffixSettingList(l).EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
            End If
        Next
    End Sub

End Class
End Namespace
