' Sets the edit flag of every subject, content, prefix and suffix entry in a CScan from that
' entry's own current data, so afterwards each entry reads as either Registered or NotRegistered.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine
Namespace SdkLibV54.Converter

    Public Class CAddressConverter

        '''-----------------------------------------------------------------------
        ''' <summary>スキャン設定の編集フラグを設定</summary>
        ''' <param name="dest">データオブジェクト[5.4]</param>
        '''-----------------------------------------------------------------------
        Public Shared Sub SetToScanSettingFromSdk( _
            ByRef dest As CScan _
        )
            ' Subject and content entries are judged by IsEntry alone: True gives Registered and
            ' False gives NotRegistered.
            For loop1 As Integer = 0 To dest.SubjectSettingList.Count - 1
                If dest.SubjectSettingList.Item(loop1).IsEntry = True Then
                    dest.SubjectSettingList.Item(loop1).EditFlag = EEditFlag.Registered
                Else
                    dest.SubjectSettingList.Item(loop1).EditFlag = EEditFlag.NotRegistered
                End If
            Next

            For loop1 As Integer = 0 To dest.ContentSettingList.Count - 1
                If dest.ContentSettingList.Item(loop1).IsEntry = True Then
                    dest.ContentSettingList.Item(loop1).EditFlag = EEditFlag.Registered
                Else
                    dest.ContentSettingList.Item(loop1).EditFlag = EEditFlag.NotRegistered
                End If
            Next

            For loop1 As Integer = 0 To dest.PrefixSettingList.Count - 1
                ' Prefix and suffix entries count as registered only when their text is non-empty.
                ' Both Nothing and "" give NotRegistered, while a single space " " gives
                ' Registered.
                If dest.PrefixSettingList.Item(loop1).Prefix Is Nothing OrElse _
                    "".Equals(dest.PrefixSettingList.Item(loop1).Prefix) Then
                    dest.PrefixSettingList.Item(loop1).EditFlag = EEditFlag.NotRegistered
                Else
                    dest.PrefixSettingList.Item(loop1).EditFlag = EEditFlag.Registered
                End If
            Next

            For loop1 As Integer = 0 To dest.SuffixSettingList.Count - 1
                If dest.SuffixSettingList.Item(loop1).Suffix Is Nothing OrElse _
                    "".Equals(dest.SuffixSettingList.Item(loop1).Suffix) Then
                    dest.SuffixSettingList.Item(loop1).EditFlag = EEditFlag.NotRegistered
                Else
                    dest.SuffixSettingList.Item(loop1).EditFlag = EEditFlag.Registered
                End If
            Next
        End Sub

    End Class

End Namespace
