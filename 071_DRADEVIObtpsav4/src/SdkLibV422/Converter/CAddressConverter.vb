' Sets the edit flags on the subject, body, prefix and suffix setting lists of the scan-to-email
' settings read from the device. Later saving then treats entries that carry data as Modified and
' the rest as Registered. Each of the four lists is handled on its own by an index loop, and an
' empty list is left unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Temporary
Namespace SdkLibV422.Converter
Public Class CAddressConverter

    ''' <summary>
    ''' SDK取得の"Subject/Body,Prefix Suffix"の設定値を適切な保存値に設定
    ''' </summary>
    ''' <param name="dest">取得処理にて設定した情報</param>
    ''' <remarks>
    '''  ScanToEmail設定の取得処理にてPrefix,Suffix,Subject/Bodyの処理においては
    '''  情報の保存は厳密には行われない。(差分の情報を取得することでデータ取得の該当引数を操作して行っている)
    ''' </remarks>
    Public Shared Sub SetToScanSettingFromSdk(ByRef dest As CScan)
        ' Subject and content entries are decided by IsEntry alone: True gives Modified and False
        ' gives Registered.
        For i As Integer = 0 To dest.SubjectSettingList.Count - 1
            If dest.SubjectSettingList(i).IsEntry Then
                dest.SubjectSettingList(i).EditFlag = EEditFlag.Modified
            Else
                dest.SubjectSettingList(i).EditFlag = EEditFlag.Registered
            End If
        Next
        For i As Integer = 0 To dest.ContentSettingList.Count - 1
            If dest.ContentSettingList(i).IsEntry Then
                dest.ContentSettingList(i).EditFlag = EEditFlag.Modified
            Else
                dest.ContentSettingList(i).EditFlag = EEditFlag.Registered
            End If
        Next

        ' Prefix and suffix entries are decided by their text. Nothing or an empty string gives
        ' Registered; a value such as "scan_" gives Modified.
        For i As Integer = 0 To dest.PrefixSettingList.Count - 1
            If dest.PrefixSettingList(i).Prefix Is Nothing OrElse "".Equals(dest.PrefixSettingList(i).Prefix) Then
                dest.PrefixSettingList(i).EditFlag = EEditFlag.Registered
            Else
                dest.PrefixSettingList(i).EditFlag = EEditFlag.Modified
            End If
        Next
        For i As Integer = 0 To dest.SuffixSettingList.Count - 1
            If dest.SuffixSettingList(i).Suffix Is Nothing OrElse "".Equals(dest.SuffixSettingList(i).Suffix) Then
                dest.SuffixSettingList(i).EditFlag = EEditFlag.Registered
            Else
                dest.SuffixSettingList(i).EditFlag = EEditFlag.Modified
            End If
        Next


    End Sub

End Class
End Namespace
