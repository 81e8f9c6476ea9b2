' Sets the starting edit flag on every subject, content, prefix and suffix entry of a scan
' setting. Subject and content entries are marked Registered when IsEntry is True and
' NotRegistered otherwise. Prefix and suffix entries are judged by their text instead: Nothing or
' an empty string means NotRegistered.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common

Namespace SdkLibV613.Converter
  Public Class CAddressConverter

#Region "< FromSdk >"
    ''' <summary>
    '''SDK型からScanSetting用に変換する
    ''' </summary>
    ''' <param name="dest">変換されるSdk</param>
    Public Shared Sub SetToScanSettingFromSdk(ByRef dest As CScan)
      '' 初期値の設定
      ' SubjectInfo
      For i As Integer = 0 To dest.SubjectSettingList.Count - 1
        ' The entries are changed in place on dest, and an empty list skips its loop. Flags
        ' already set on an entry are always overwritten, so calling this after editing would
        ' discard Appended, Modified or Deleted marks.
        If dest.SubjectSettingList(i).IsEntry = True Then
          ' EditFlag=NoUpdate
          dest.SubjectSettingList(i).EditFlag = CEnumDefine.EEditFlag.Registered
        Else
          ' EditFlag=Empty
          dest.SubjectSettingList(i).EditFlag = CEnumDefine.EEditFlag.NotRegistered
        End If
      Next
      ' ContentInfo
      For i As Integer = 0 To dest.ContentSettingList.Count - 1
        If dest.ContentSettingList(i).IsEntry = True Then
          ' EditFlag=NoUpdate
          dest.ContentSettingList(i).EditFlag = CEnumDefine.EEditFlag.Registered
        Else
          ' EditFlag=Empty
          dest.ContentSettingList(i).EditFlag = CEnumDefine.EEditFlag.NotRegistered
        End If
      Next
      ' PrefixInfo
      For i As Integer = 0 To dest.PrefixSettingList.Count - 1
        ' Prefix entries have no IsEntry test here; the text itself decides. OrElse keeps Equals
        ' from being called on Nothing.
        If dest.PrefixSettingList(i).Prefix Is Nothing OrElse dest.PrefixSettingList(i).Prefix.Equals("") Then
          ' EditFlag=Empty
          dest.PrefixSettingList(i).EditFlag = CEnumDefine.EEditFlag.NotRegistered
        Else
          ' EditFlag=NoUpdate
          dest.PrefixSettingList(i).EditFlag = CEnumDefine.EEditFlag.Registered
        End If
      Next
      ' SuffixInfo
      For i As Integer = 0 To dest.SuffixSettingList.Count - 1
        ' The suffix rule matches the prefix rule: only non-empty text counts as Registered.
        If dest.SuffixSettingList(i).Suffix Is Nothing OrElse dest.SuffixSettingList(i).Suffix.Equals("") Then
          ' EditFlag=Empty
          dest.SuffixSettingList(i).EditFlag = CEnumDefine.EEditFlag.NotRegistered
        Else
          ' EditFlag=NoUpdate
          dest.SuffixSettingList(i).EditFlag = CEnumDefine.EEditFlag.Registered
        End If
      Next
    End Sub

#End Region

  End Class
End Namespace
