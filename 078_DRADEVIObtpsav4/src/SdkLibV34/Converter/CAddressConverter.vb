Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34

Namespace SdkLibV34.Converter
Public Class CAddressConverter

    ''' <summary>
    ''' Sets edit flags in place on the given scan settings. Subject and content entries are marked
    ''' Update when IsEntry is set and None otherwise.
    ''' </summary>
    Public Shared Sub SetToScanSettingFromSdk(ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.CScan)
        Dim i As Integer
        For i = 0 To dest.SubjectSettingList.Count - 1
            If dest.SubjectSettingList(i).IsEntry Then
                dest.SubjectSettingList(i).EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Update
            Else
                dest.SubjectSettingList(i).EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.None
            End If
        Next

        For i = 0 To dest.ContentSettingList.Count - 1
            If dest.ContentSettingList(i).IsEntry Then
                dest.ContentSettingList(i).EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Update
            Else
                dest.ContentSettingList(i).EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.None
            End If
        Next

        For i = 0 To dest.PrefixSettingList.Count - 1
            ' Prefix and suffix entries are marked Update only when they hold text. Nothing and ""
            ' are treated the same and marked None.
            If dest.PrefixSettingList(i).Prefix Is Nothing OrElse _
                "".Equals(dest.PrefixSettingList(i).Prefix) Then
                dest.PrefixSettingList(i).EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.None
            Else
                dest.PrefixSettingList(i).EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Update
            End If
        Next

        For i = 0 To dest.SuffixSettingList.Count - 1
            If dest.SuffixSettingList(i).Suffix Is Nothing OrElse _
                "".Equals(dest.SuffixSettingList(i).Suffix) Then
                dest.SuffixSettingList(i).EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.None
            Else
                dest.SuffixSettingList(i).EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Update
            End If
        Next
    End Sub
End Class
End Namespace
