Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common

Namespace SdkLibV71.Converter

    Public Class CAddressConverter

#Region "NV2"

        ''' <summary>
        ''' スキャン設定の件名・本文・コメント接頭語・接尾語の編集フラグを設定する
        ''' </summary>
        ''' <param name="dest">対象のスキャン設定</param>
        Public Shared Sub SetToScanSettingFromSdk(ByRef dest As CScan)

            Dim i As Integer

            '件名設定
            For i = 0 To dest.SubjectSettingList.Count - 1
                ' Subject and content entries follow IsEntry: True marks them Registered, False
                ' NotRegistered (an empty slot, not a pending deletion). Empty lists are left
                ' untouched.
                If dest.SubjectSettingList(i).IsEntry Then
                    '新規
                    dest.SubjectSettingList(i).EditFlag = CEnumDefine.EEditFlag.Registered
                Else
                    '削除
                    dest.SubjectSettingList(i).EditFlag = CEnumDefine.EEditFlag.NotRegistered
                End If
            Next

            '本文設定
            For i = 0 To dest.ContentSettingList.Count - 1
                If dest.ContentSettingList(i).IsEntry Then
                    '新規
                    dest.ContentSettingList(i).EditFlag = CEnumDefine.EEditFlag.Registered
                Else
                    '削除
                    dest.ContentSettingList(i).EditFlag = CEnumDefine.EEditFlag.NotRegistered
                End If
            Next

            'コメント接頭語
            For i = 0 To dest.PrefixSettingList.Count - 1

                ' In VB, = Nothing on a String is also True for an empty string, so Equals is
                ' reached only for non-empty text. Whitespace-only text is kept as Registered.
                ' Suffixes follow the same rule.
                If (dest.PrefixSettingList(i).Prefix = Nothing OrElse dest.PrefixSettingList(i).Prefix.Equals(String.Empty)) Then
                    '削除
                    dest.PrefixSettingList(i).EditFlag = CEnumDefine.EEditFlag.NotRegistered
                Else
                    '新規・更新
                    dest.PrefixSettingList(i).EditFlag = CEnumDefine.EEditFlag.Registered
                End If
            Next

            'コメント接尾語
            For i = 0 To dest.SuffixSettingList.Count - 1

                If (dest.SuffixSettingList(i).Suffix = Nothing OrElse dest.SuffixSettingList(i).Suffix.Equals(String.Empty)) Then
                    '削除
                    dest.SuffixSettingList(i).EditFlag = CEnumDefine.EEditFlag.NotRegistered
                Else
                    '新規・更新
                    dest.SuffixSettingList(i).EditFlag = CEnumDefine.EEditFlag.Registered
                End If
            Next

        End Sub

#End Region

    End Class
End Namespace
