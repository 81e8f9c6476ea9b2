#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

#Region " Imports "

Imports DRADEVIO.bt.psa.v4.SdkLibV42.CSdkSetting.Constants

#End Region

Namespace SdkLibV42.Converter
    Public Class CAddressConverter
        ''' <summary>
        ''' Gives every entry in the four lists, as loaded from the device, an edit flag. Subject
        ''' and content entries use IsEntry: Registered if it is set, NotRegistered if not. Empty
        ''' lists are skipped.
        ''' </summary>
        Public Shared Sub SetToScanSettingFromSdk(ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.CScan)
            For intIndex As Integer = 0 To dest.SubjectSettingList.Count - 1
                If dest.SubjectSettingList.Item(intIndex).IsEntry Then
                    dest.SubjectSettingList.Item(intIndex).EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                Else
                    dest.SubjectSettingList.Item(intIndex).EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End If
            Next
            For intIndex As Integer = 0 To dest.ContentSettingList.Count - 1
                If dest.ContentSettingList.Item(intIndex).IsEntry Then
                    dest.ContentSettingList.Item(intIndex).EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                Else
                    dest.ContentSettingList.Item(intIndex).EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                End If
            Next

            ' A prefix or suffix that is Nothing or "" is marked NotRegistered. Any other text is
            ' marked Registered.
            For intIndex As Integer = 0 To dest.PrefixSettingList.Count - 1
                If dest.PrefixSettingList.Item(intIndex).Prefix Is Nothing OrElse _
                    "".Equals(dest.PrefixSettingList.Item(intIndex).Prefix) Then

                    dest.PrefixSettingList.Item(intIndex).EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Else
                    dest.PrefixSettingList.Item(intIndex).EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next

            For intIndex As Integer = 0 To dest.SuffixSettingList.Count - 1
                If dest.SuffixSettingList.Item(intIndex).Suffix Is Nothing OrElse _
                    "".Equals(dest.SuffixSettingList.Item(intIndex).Suffix) Then
                    dest.SuffixSettingList.Item(intIndex).EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Else
                    dest.SuffixSettingList.Item(intIndex).EditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next

        End Sub
    End Class
End Namespace
