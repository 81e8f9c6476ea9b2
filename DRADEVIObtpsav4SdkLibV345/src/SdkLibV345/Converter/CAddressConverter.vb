Imports DataObjectV345 = DRADEVIO.bt.psa.v4.DataObjectV345

Namespace SdkLibV345.Converter
Public Class CAddressConverter

    ''' <summary>
    ''' Sets edit flags in place on the given scan settings. Subject and content entries are marked
    ''' Registered when IsEntry is set and NotRegistered otherwise.
    ''' </summary>
    Public Shared Sub SetToScanSettingFromSdk(ByRef dest As DataObjectV345.Device.AdminSetting.Permanent.CScan)
        Dim i As Integer
        For i = 0 To dest.SubjectSettingList.Count - 1
            If dest.SubjectSettingList(i).IsEntry Then
                dest.SubjectSettingList(i).EditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
            Else
                dest.SubjectSettingList(i).EditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            End If
        Next

        For i = 0 To dest.ContentSettingList.Count - 1
            If dest.ContentSettingList(i).IsEntry Then
                dest.ContentSettingList(i).EditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
            Else
                dest.ContentSettingList(i).EditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            End If
        Next

        For i = 0 To dest.PrefixSettingList.Count - 1
            ' Prefix and suffix entries are marked Registered only when they hold text. Nothing and ""
            ' are treated the same and marked NotRegistered.
            If dest.PrefixSettingList(i).Prefix Is Nothing OrElse _
                "".Equals(dest.PrefixSettingList(i).Prefix) Then
                dest.PrefixSettingList(i).EditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Else
                dest.PrefixSettingList(i).EditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
            End If
        Next

        For i = 0 To dest.SuffixSettingList.Count - 1
            If dest.SuffixSettingList(i).Suffix Is Nothing OrElse _
                "".Equals(dest.SuffixSettingList(i).Suffix) Then
                dest.SuffixSettingList(i).EditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Else
                dest.SuffixSettingList(i).EditFlag = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
            End If
        Next
    End Sub
End Class
End Namespace
