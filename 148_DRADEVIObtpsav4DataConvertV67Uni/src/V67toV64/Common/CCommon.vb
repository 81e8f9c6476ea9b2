Namespace V67toV64.Common
''' <summary>
''' Shared mapping helpers. In the print limit mapping only an exact, case-sensitive "Off" is kept.
''' Every other value, including Nothing, becomes "All" when BulkFunctionConvertTrueIsColor is set
''' and "BlackOnly" otherwise, whatever V67 held.
''' </summary>
Public Class CCommon

    ''' <summary>
    ''' 編集状態の正しい値を返します。
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag
        ' Each V67 edit flag maps to the V64 flag of the same name. A value not listed matches no
        ' Case, so the function returns the default value of the V64 enum.
        Select Case objEditFlag
            Case v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                Return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
            Case v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                Return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended
            Case v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                Return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
            Case v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                Return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnError
            Case v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

    ''' <summary>
    ''' トラックモード管理ソフトV67で設定された文字列をV64へ変換する
    '''　V67にてNoneが追加されたため、判定に該当しないものは「全部黒」に設定する。
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="oAppOption"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertFunctionLimitV67toV64forPrint(ByVal source As String, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
        'V67変換元「Off」なら判定せずに戻し
        If "Off".Equals(source) Then Return "Off"

        '機能一括管理ソフトでトラック機能「全部カラー」有効にするのチェックONの場合、「全部黒」は「全部カラー」に変換する
        If oAppOption.BulkFunctionConvertTrueIsColor = True Then Return "All"

        'チェックOFFの場合はV67で設定されている文字列に関わらず「全部黒」にする
        Return "BlackOnly"

    End Function

End Class
End Namespace
