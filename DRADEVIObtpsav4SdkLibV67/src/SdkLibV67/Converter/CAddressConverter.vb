' Sets the EditFlag of every entry in a scan settings object's subject, content, prefix and suffix
' lists to Registered or NotRegistered, according to whether the entry currently holds a value.
' The entries are changed in place and nothing is returned.
Namespace SdkLibV67.Converter
    Public Class CAddressConverter

        ''' <summary>
        ''' Each of the four lists is walked by index, so an empty list is simply skipped, but every
        ''' list must be non-Nothing or its Count raises NullReferenceException.
        ''' </summary>
        Public Shared Sub SetToScanSettingFromSdk(ByRef dest As DataObjectV67.Device.AdminSetting.Permanent.CScan)

            ' Subject and content entries use their own IsEntry flag as the registered test.
            For idx As Integer = 0 To dest.SubjectSettingList.Count - 1
                If dest.SubjectSettingList(idx).IsEntry Then
                    dest.SubjectSettingList(idx).EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                Else
                    dest.SubjectSettingList(idx).EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End If
            Next

            For idx As Integer = 0 To dest.ContentSettingList.Count - 1
                If dest.ContentSettingList(idx).IsEntry Then
                    dest.ContentSettingList(idx).EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                Else
                    dest.ContentSettingList(idx).EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End If
            Next

            ' Prefix and suffix entries are judged by their text instead: Nothing or "" gives
            ' NotRegistered, and anything else, even a single space, gives Registered.
            For idx As Integer = 0 To dest.PrefixSettingList.Count - 1
                If ((dest.PrefixSettingList(idx).Prefix Is Nothing) OrElse ("".Equals(dest.PrefixSettingList(idx).Prefix))) Then
                    dest.PrefixSettingList(idx).EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Else
                    dest.PrefixSettingList(idx).EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next

            For idx As Integer = 0 To dest.SuffixSettingList.Count - 1
                If ((dest.SuffixSettingList(idx).Suffix Is Nothing) OrElse ("".Equals(dest.SuffixSettingList(idx).Suffix))) Then
                    dest.SuffixSettingList(idx).EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Else
                    dest.SuffixSettingList(idx).EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next
        End Sub
    End Class
End Namespace
