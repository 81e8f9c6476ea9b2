' Sets edit flags on imported scan settings so that every entry in the four lists ends up either
' Modified or Deleted. Subject and content entries are judged by IsEntry, and prefix and suffix
' entries by whether their text is empty. The lists are changed in place; no entry is added or
' removed.
Namespace SdkLibV322.Converter
    ''' <summary>
    ''' インポート・エクスポートしたPSAデータとカンナコンセプト機器間のデータ変換を行う
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAddressConverter

        ''' <summary>
        ''' インポートしたPSAデータから機器情報へのデータ変換を行う
        ''' </summary>
        ''' <param name="dest"></param>
        ''' <remarks></remarks>
        Public Shared Sub SetToScanSettingFromSdk(ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.CScan)
            'Subject
            For j As Integer = 0 To dest.SubjectSettingList.Count - 1
                ' Entries are never flagged as added here: an entry with IsEntry True is sent as
                ' Modified, and any other entry is sent as Deleted.
                If (dest.SubjectSettingList.Item(j).IsEntry) Then
                    dest.SubjectSettingList.Item(j).EditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                Else
                    dest.SubjectSettingList.Item(j).EditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                End If
            Next

            For j As Integer = 0 To dest.ContentSettingList.Count - 1
                If (dest.ContentSettingList.Item(j).IsEntry) Then
                    dest.ContentSettingList.Item(j).EditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                Else
                    dest.ContentSettingList.Item(j).EditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                End If
            Next

            'Prefix
            For j As Integer = 0 To dest.PrefixSettingList.Count - 1
                ' Nothing and an empty string both count as empty and are flagged Deleted. A
                ' prefix of one space is not empty, so it is flagged Modified.
                If dest.PrefixSettingList.Item(j).Prefix Is Nothing OrElse "".Equals(dest.PrefixSettingList.Item(j).Prefix) Then
                    dest.PrefixSettingList.Item(j).EditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                Else
                    dest.PrefixSettingList.Item(j).EditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next

            'Suffix
            For j As Integer = 0 To dest.SuffixSettingList.Count - 1
                If dest.SuffixSettingList.Item(j).Suffix Is Nothing OrElse "".Equals(dest.SuffixSettingList.Item(j).Suffix) Then
                    dest.SuffixSettingList.Item(j).EditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                Else
                    dest.SuffixSettingList.Item(j).EditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next
        End Sub

    End Class
End Namespace
