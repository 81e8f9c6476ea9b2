' Holds shared helpers that map V611 edit flags and print function-limit strings to their V67
' values.
Namespace V611toV67.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV611.Device.Common.CEnumDefine.EEditFlag) As DataObjectV67.Device.Common.CEnumDefine.EEditFlag
        'V67  
        '  EDITFLAG_NEW = 1
        '  EDITFLAG_NEEDMODIFY = 2
        '  EDITFLAG_NEEDDELETE = 3
        '  EDITFLAG_NEEDDELETEONLY = 4
        '  EDITFLAG_GOK = 5
        '  EDITFLAG_DELETEONLY = 6

        ' EDITFLAG_UNKNOWN = 0
        'V611
        'EDITFLAG_NEW = 1
        'EDITFLAG_UNKNOWN = 0
        'EDITFLAG_NEEDMODIFY = 2
        'EDITFLAG_NEEDDELETE = 3
        'EDITFLAG_NEEDDELETEONLY = 4
        'EDITFLAG_GOK = 5
        'EDITFLAG_DELETEONLY = 6

        Select Case objEditFlag
            ' Each listed flag maps to the V67 member of the same name. Any other value falls out
            ' of the Select without a Return, so the function returns the V67 enum's default
            ' value, zero.
            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function

    ''' <summary>
    ''' Maps a V611 print function-limit string to one of three V67 strings. Only an exact "Off"
    ''' stays "Off"; any other value, including Nothing (for which "Off".Equals returns False),
    ''' becomes "All" or "BlackOnly" according to the app option.
    ''' </summary>
    Public Shared Function ConvertFunctionLimitV611toV67forPrint(ByVal source As String, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String

        ' Offの場合
        If "Off".Equals(source) Then
            Return "Off"
        End If

        ' True=Color のとき、設定項目がDefaultになるためAllに設定する
        If oAppOption.BulkFunctionConvertTrueIsColor Then
            Return "All"
        Else
            Return "BlackOnly"
        End If

    End Function

End Class
End Namespace
