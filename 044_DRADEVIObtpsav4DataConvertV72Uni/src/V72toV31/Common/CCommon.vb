' Maps each V72 edit flag onto the V31 edit flag of the same name.
Imports V31Device = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports V72Device = DRADEVIO.bt.psa.v4.DataObjectV72.Device

Namespace V72toV31.Common
Public Class CCommon

    ''' <summary>
    ''' 編集フラグ変換 UNITY to V31
    ''' </summary>
    ''' <param name="objEditFlag">編集フラグ(UNITY)</param>
    ''' <returns>編集フラグ(V31)</returns>
    ''' <remarks>
    ''' 新しい機能追加の場合は、個別にStatusを取得する事
    ''' ConvertしてNONEが返ってきたら個別に関数を呼ぶ
    ''' SMALLは未実装のためNのみ
    ''' </remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V72Device.Common.CEnumDefine.EEditFlag) As V31Device.Common.CEnumDefine.EEditFlag

        ' Seven values are mapped, each to its namesake. Any other V72 value falls out of the
        ' Select without a Return, so VB returns the V31 enum's zero value instead of raising an
        ' error.
        Select Case objEditFlag
            Case V72Device.Common.CEnumDefine.EEditFlag.Modified
                Return V31Device.Common.CEnumDefine.EEditFlag.Modified
            Case V72Device.Common.CEnumDefine.EEditFlag.Appended
                Return V31Device.Common.CEnumDefine.EEditFlag.Appended
            Case V72Device.Common.CEnumDefine.EEditFlag.Deleted
                Return V31Device.Common.CEnumDefine.EEditFlag.Deleted
            Case V72Device.Common.CEnumDefine.EEditFlag.Registered
                Return V31Device.Common.CEnumDefine.EEditFlag.Registered
            Case V72Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return V31Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case V72Device.Common.CEnumDefine.EEditFlag.OnError
                Return V31Device.Common.CEnumDefine.EEditFlag.OnError
            Case V72Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return V31Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

End Class
End Namespace
