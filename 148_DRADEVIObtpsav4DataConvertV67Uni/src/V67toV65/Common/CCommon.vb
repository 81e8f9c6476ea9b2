' Shared helpers for the V67 to V65 converters: an edit-flag mapper used by the item converters,
' and a mapping from V67 function-limit strings to V65 print values that depends on the app
' option.
Namespace V67toV65.Common
Public Class CCommon
    ''' <summary>
    ''' Maps each V67 edit flag to the V65 member of the same name. A value that matches no Case
    ''' leaves the Select, and the function then returns the V65 enum's default value, zero.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV67.Device.Common.CEnumDefine.EEditFlag) As DataObjectV65.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

    ''' <summary>
    ''' Only the exact, case-sensitive string "Off" is kept as "Off". Any other value, including
    ''' Nothing, becomes "All" when BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise.
    ''' For example, "BlackOnly" with the option on returns "All".
    ''' </summary>
    Public Shared Function ConvertFunctionLimitV67toV65forPrint(ByVal source As String, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
        If "Off".Equals(source) Then
            'なし
            Return "Off"
        Else
            'Device Settings Profileの設定でFunctionLimitをAll(すべて)という
            'Blacklimitation(白黒制限)してたらBlackonly(黒のみ)にするために使う
            'すべて(All)
            If oAppOption.BulkFunctionConvertTrueIsColor Then
                Return "All"
            Else
                '黒のみ(Blackonly)
                Return "BlackOnly"
            End If
        End If

    End Function
End Class
End Namespace
