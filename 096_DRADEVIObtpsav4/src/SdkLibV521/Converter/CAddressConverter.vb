' Recomputes in place the EditFlag of every entry in the four title-related lists of a CScan.
' Subject and content entries follow their IsEntry flag. Prefix and suffix entries count as
' registered only when their text is non-empty.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine
Namespace SdkLibV521.Converter
    ''' <summary>
    ''' スキャン機能設定の変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAddressConverter
        ''' <summary>
        ''' スキャン機能設定の変換処理　SDKからSettingへ
        ''' </summary>
        ''' <param name="dest">出力先CScanオブジェクト</param>
        ''' <remarks></remarks>
        Public Overloads Shared Sub SetToScanSettingFromSdk(ByRef dest As CScan)

            'タイトル設定

            For i As Integer = 0 To dest.SubjectSettingList.Count - 1

                ' IsEntry alone decides the flag, so any earlier EditFlag value, such as Appended
                ' or Modified, is overwritten with Registered or NotRegistered.
                If dest.SubjectSettingList(i).IsEntry Then
                    dest.SubjectSettingList(i).EditFlag = EEditFlag.Registered
                Else
                    dest.SubjectSettingList(i).EditFlag = EEditFlag.NotRegistered
                End If
            Next

            For i As Integer = 0 To dest.ContentSettingList.Count - 1
                If dest.ContentSettingList(i).IsEntry Then
                    dest.ContentSettingList(i).EditFlag = EEditFlag.Registered
                Else
                    dest.ContentSettingList(i).EditFlag = EEditFlag.NotRegistered
                End If
            Next

            For i As Integer = 0 To dest.PrefixSettingList.Count - 1
                ' A Nothing or empty Prefix marks the slot NotRegistered. Any other text, even a
                ' single space, marks it Registered.
                If dest.PrefixSettingList(i).Prefix Is Nothing OrElse "".Equals(dest.PrefixSettingList(i).Prefix) Then
                    dest.PrefixSettingList(i).EditFlag = EEditFlag.NotRegistered
                Else
                    dest.PrefixSettingList(i).EditFlag = EEditFlag.Registered
                End If
            Next

            For i As Integer = 0 To dest.SuffixSettingList.Count - 1
                ' Suffix follows the same rule as Prefix, so a blank suffix slot ends up
                ' NotRegistered.
                If dest.SuffixSettingList(i).Suffix Is Nothing OrElse "".Equals(dest.SuffixSettingList(i).Suffix) Then
                    dest.SuffixSettingList(i).EditFlag = EEditFlag.NotRegistered
                Else
                    dest.SuffixSettingList(i).EditFlag = EEditFlag.Registered
                End If

            Next
        End Sub
    End Class
End Namespace
