' Marks each entry of four lists in the scan settings passed in as Registered or NotRegistered by
' its EditFlag, changing the object in place. Subject and content entries follow their IsEntry
' value, while prefix and suffix entries follow whether their text is present. No other state is
' read, and nothing is returned.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace SdkLibV53.Converter
    ''' <summary>
    ''' アドレス情報のConverter
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CAddressConverter
        ''' <summary>
        ''' Sdk固有のパラメータをMFP設定用にセットする
        ''' </summary>
        ''' <param name="dest">変換後データ(出力)</param>
        ''' <remarks>
        ''' Sdkが設定する必要のあるパラメータをセットする為、ユーザはdestの値を気にする必要はない。
        ''' </remarks>
        Public Overloads Shared Sub SetToScanSettingFromSdk(ByRef dest As Device.AdminSetting.Permanent.CScan)
            Dim i As Integer
            ' Entries with IsEntry True become Registered and all others NotRegistered; an empty
            ' list gives an upper bound of -1, so the loop body never runs.
            For i = 0 To dest.SubjectSettingList.Count - 1
                If dest.SubjectSettingList(i).IsEntry Then
                    dest.SubjectSettingList(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                Else
                    dest.SubjectSettingList(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End If
            Next i
            For i = 0 To dest.ContentSettingList.Count - 1
                If dest.ContentSettingList(i).IsEntry Then
                    dest.ContentSettingList(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                Else
                    dest.ContentSettingList(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End If
            Next i
            For i = 0 To dest.PrefixSettingList.Count - 1
                ' Nothing and "" both count as no prefix and give NotRegistered; any other text,
                ' even a single space, counts as set.
                If dest.PrefixSettingList(i).Prefix Is Nothing OrElse "".Equals(dest.PrefixSettingList(i).Prefix) Then
                    dest.PrefixSettingList(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Else
                    dest.PrefixSettingList(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next i
            For i = 0 To dest.SuffixSettingList.Count - 1
                ' Same rule as the prefix loop, applied to the Suffix text of each entry.
                If dest.SuffixSettingList(i).Suffix Is Nothing OrElse "".Equals(dest.SuffixSettingList(i).Suffix) Then
                    dest.SuffixSettingList(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Else
                    dest.SuffixSettingList(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next i
        End Sub
    End Class
End Namespace
