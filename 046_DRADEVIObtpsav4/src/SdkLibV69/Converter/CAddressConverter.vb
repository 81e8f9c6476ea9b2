' Derives each scan setting entry's edit flag from the entry's own data, so later code can tell
' which entries hold a value. Subject and content entries follow their IsEntry flag. Prefix and
' suffix entries count as registered only when their text is non-empty.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common

Namespace SdkLibV69.Converter


    Public Class CAddressConverter
      
        ''' <summary>
        ''' Overwrites EditFlag in place on every item of the four lists. Any flag set earlier, such
        ''' as Appended or Modified, is lost, so the result reflects only the current IsEntry,
        ''' Prefix and Suffix values.
        ''' </summary>
        Public Shared Sub SetToScanSettingFromSdk(ByRef dest As bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CScan)
            For i As Integer = 0 To dest.SubjectSettingList.Count() - 1
                If dest.SubjectSettingList(i).IsEntry Then
                    dest.SubjectSettingList(i).EditFlag = CEnumDefine.EEditFlag.Registered
                Else
                    dest.SubjectSettingList(i).EditFlag = CEnumDefine.EEditFlag.NotRegistered
                End If
            Next

            For i As Integer = 0 To dest.ContentSettingList.Count() - 1
                If dest.ContentSettingList(i).IsEntry Then
                    dest.ContentSettingList(i).EditFlag = CEnumDefine.EEditFlag.Registered
                Else
                    dest.ContentSettingList(i).EditFlag = CEnumDefine.EEditFlag.NotRegistered
                End If
            Next

            For i As Integer = 0 To dest.PrefixSettingList.Count() - 1
                ' Nothing and "" are both treated as unregistered. A prefix made only of spaces is
                ' not empty, so it counts as registered.
                If dest.PrefixSettingList(i).Prefix Is Nothing OrElse "".Equals(dest.PrefixSettingList(i).Prefix) Then
                    dest.PrefixSettingList(i).EditFlag = CEnumDefine.EEditFlag.NotRegistered
                Else
                    dest.PrefixSettingList(i).EditFlag = CEnumDefine.EEditFlag.Registered
                End If
            Next

            For i As Integer = 0 To dest.SuffixSettingList.Count - 1
                ' Uses the same emptiness rule as the prefix loop above.
                If dest.SuffixSettingList(i).Suffix Is Nothing OrElse "".Equals(dest.SuffixSettingList(i).Suffix) Then
                    dest.SuffixSettingList(i).EditFlag = CEnumDefine.EEditFlag.NotRegistered
                Else
                    dest.SuffixSettingList(i).EditFlag = CEnumDefine.EEditFlag.Registered
                End If
            Next

        End Sub
       
    End Class


End Namespace
