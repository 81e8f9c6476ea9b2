' Marks every entry of a scan setting's subject, content, prefix and suffix lists with a
' Registered or Deleted edit flag. Subject and content entries follow their IsEntry flag, while
' prefix and suffix entries follow whether their text is present. Entries are changed in place and
' never added, removed or reordered.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DeviceAdminConst = DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting
Imports ScanAdminConst = DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Namespace SdkLibV74.Converter

    ''' <summary>
    ''' アドレス帳関連の変換メソッドをまとめたクラスです。
    ''' </summary>
    Public Class CAddressConverter

        ''' <summary>
        ''' The CScan passed in is updated directly. Each list must exist, since an empty list skips
        ''' its loop but a Nothing list fails on Count.
        ''' </summary>
        Public Shared Sub SetToScanSettingFromSdk(ByRef dest As ScanAdminConst.CScan)
            Dim indexSub As Integer
            Dim indexCont As Integer
            Dim indexFix As Integer

            ' Entries marked as present become Registered, and all others become Deleted.
            For indexSub = 0 To dest.SubjectSettingList.Count - 1
                If dest.SubjectSettingList.Item(indexSub).IsEntry Then
                    dest.SubjectSettingList.Item(indexSub).EditFlag = CEnumDefine.EEditFlag.Registered
                Else
                    dest.SubjectSettingList.Item(indexSub).EditFlag = CEnumDefine.EEditFlag.Deleted
                End If
            Next

            For indexCont = 0 To dest.ContentSettingList.Count - 1
                If dest.ContentSettingList.Item(indexCont).IsEntry Then
                    dest.ContentSettingList.Item(indexCont).EditFlag = CEnumDefine.EEditFlag.Registered
                Else
                    dest.ContentSettingList.Item(indexCont).EditFlag = CEnumDefine.EEditFlag.Deleted
                End If
            Next

            ' Only Nothing or an empty string counts as absent, so a prefix of a single space is
            ' kept as Registered.
            For indexFix = 0 To dest.PrefixSettingList.Count - 1

                If dest.PrefixSettingList.Item(indexFix).Prefix Is Nothing OrElse _
                    "".Equals(dest.PrefixSettingList.Item(indexFix).Prefix) Then
                    dest.PrefixSettingList.Item(indexFix).EditFlag = CEnumDefine.EEditFlag.Deleted
                Else
                    dest.PrefixSettingList.Item(indexFix).EditFlag = CEnumDefine.EEditFlag.Registered
                End If

            Next

            ' Suffixes follow the prefix rule. indexFix is reused here because each loop resets it
            ' from 0.
            For indexFix = 0 To dest.SuffixSettingList.Count - 1

                If dest.SuffixSettingList.Item(indexFix).Suffix Is Nothing OrElse _
                    "".Equals(dest.SuffixSettingList.Item(indexFix).Suffix) Then
                    dest.SuffixSettingList.Item(indexFix).EditFlag = CEnumDefine.EEditFlag.Deleted
                Else
                    dest.SuffixSettingList.Item(indexFix).EditFlag = CEnumDefine.EEditFlag.Registered
                End If

            Next

        End Sub

    End Class

End Namespace
