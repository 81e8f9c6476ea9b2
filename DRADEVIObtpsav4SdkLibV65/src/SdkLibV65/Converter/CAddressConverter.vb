' Rewrites in place the EditFlag of every entry in four lists of a Permanent.CScan, setting each
' to Registered or NotRegistered. Subject and content entries follow their IsEntry value. Prefix
' and suffix entries count as registered only when their text is present and non-empty. Each list
' is walked on its own, so the lists need not have the same length. An empty list is skipped
' because a 0 To -1 loop never runs.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent

Namespace SdkLibV65.Converter
    Public Class CAddressConverter
        ''' <summary>
        '''  変換設定の編集フラグを変換する関数
        ''' </summary>
        ''' <param name="dest"></param>
        ''' <remarks></remarks>
        Public Shared Sub SetToScanSettingFromSdk(ByRef dest As Permanent.CScan)

            Dim i As Integer
            Dim j As Integer
            Dim k As Integer
            Dim l As Integer

            '件名追加
            For i = 0 To dest.SubjectSettingList.Count - 1
                ' Only IsEntry True gives Registered. False always gives NotRegistered and
                ' overwrites whatever flag the entry had before, Appended or Modified included.
                If dest.SubjectSettingList(i).IsEntry = True Then
                    dest.SubjectSettingList(i).EditFlag = EEditFlag.Registered
                Else
                    dest.SubjectSettingList(i).EditFlag = EEditFlag.NotRegistered
                End If
            Next

            '本文追加
            For j = 0 To dest.ContentSettingList.Count - 1
                If dest.ContentSettingList(j).IsEntry = True Then
                    dest.ContentSettingList(j).EditFlag = EEditFlag.Registered
                Else
                    dest.ContentSettingList(j).EditFlag = EEditFlag.NotRegistered
                End If
            Next

            For k = 0 To dest.PrefixSettingList.Count - 1
                ' A Nothing prefix and an empty prefix are treated alike. OrElse stops before
                ' Equals, and Equals is called on the literal rather than on the prefix, so a
                ' missing prefix cannot throw here.
                If dest.PrefixSettingList(k).Prefix Is Nothing OrElse "".Equals(dest.PrefixSettingList(k).Prefix) Then
                    dest.PrefixSettingList(k).EditFlag = EEditFlag.NotRegistered
                Else
                    dest.PrefixSettingList(k).EditFlag = EEditFlag.Registered
                End If
            Next

            For l = 0 To dest.SuffixSettingList.Count - 1
                If dest.SuffixSettingList(l).Suffix Is Nothing OrElse "".Equals(dest.SuffixSettingList(l).Suffix) Then
                    dest.SuffixSettingList(l).EditFlag = EEditFlag.NotRegistered
                Else
                    dest.SuffixSettingList(l).EditFlag = EEditFlag.Registered
                End If
            Next
        End Sub
    End Class
End Namespace
