' Shared helpers for the V322-to-V67 conversion: ChengeBoolean turns the string flags of V322
' objects into Booleans, and GetEditFlag maps a V322 edit flag to the V67 enum member of the same
' name.
Namespace V322toV67.Common
''' <summary>
''' DataConvertV67内の共通処理クラス
''' </summary>
Public Class CCommon
    '''<summary>
    ''' String型をBoolean型に変換
    ''' </summary>
    ''' <param name="strParam">変換するパラメータ</param>
    ''' <returns>変換後パラメータ</returns>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' In VB a Nothing string compares equal to an empty one, so both give False. Any other
        ' text goes to CBool, which accepts True/False and numeric text (for example, 0 gives
        ' False and 1 gives True) and throws InvalidCastException otherwise.
        If (strParam = "") Then
            Return False
        Else
            Return CBool(strParam)
        End If
    End Function

    ''' <summary>
    ''' Enum定義の変換処理を行う
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag
        ' Mapping is by member name, not by numeric value. A value matching none of the seven
        ' cases leaves the function without a Return, so it yields the V67 enum's default (zero)
        ' value.
        Select Case objEditFlag
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

End Class
End Namespace
