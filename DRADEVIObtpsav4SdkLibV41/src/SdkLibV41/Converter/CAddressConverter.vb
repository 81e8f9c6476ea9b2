#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

#Region " Imports "

Imports DRADEVIO.bt.psa.v4.SdkLibV41.CSdkSetting.Constants

#End Region

Namespace SdkLibV41.Converter
    Public Class CAddressConverter
        ''' <summary>
        ''' Gives every entry in the four lists an edit flag, and none is left unchanged. Subject
        ''' and content entries use IsEntry: Registered (as loaded) if it is set, NotRegistered if not. Empty lists are
        ''' skipped.
        ''' </summary>
        Public Shared Sub SetToScanSettingFromSdk(ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.CScan)
            For intIndex As Integer = 0 To dest.SubjectSettingList.Count - 1
                If dest.SubjectSettingList.Item(intIndex).IsEntry Then
                    dest.SubjectSettingList.Item(intIndex).EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                Else
                    dest.SubjectSettingList.Item(intIndex).EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End If
            Next
            For intIndex As Integer = 0 To dest.ContentSettingList.Count - 1
                If dest.ContentSettingList.Item(intIndex).IsEntry Then
                    dest.ContentSettingList.Item(intIndex).EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                Else
                    dest.ContentSettingList.Item(intIndex).EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                End If
            Next

            ' A prefix or suffix that is Nothing or "" is NotRegistered. Any other text is Registered
            ' (as loaded).
            For intIndex As Integer = 0 To dest.PrefixSettingList.Count - 1
                If dest.PrefixSettingList.Item(intIndex).Prefix Is Nothing OrElse _
                    "".Equals(dest.PrefixSettingList.Item(intIndex).Prefix) Then

                    dest.PrefixSettingList.Item(intIndex).EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Else
                    dest.PrefixSettingList.Item(intIndex).EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next

            For intIndex As Integer = 0 To dest.SuffixSettingList.Count - 1
                If dest.SuffixSettingList.Item(intIndex).Suffix Is Nothing OrElse _
                    "".Equals(dest.SuffixSettingList.Item(intIndex).Suffix) Then
                    dest.SuffixSettingList.Item(intIndex).EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Else
                    dest.SuffixSettingList.Item(intIndex).EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next

        End Sub
    End Class
End Namespace
