Namespace V23toV41.Common
    ''' <summary>
    ''' Value mapping helpers for the V23 to V41 converters; they match the V40 helpers but return
    ''' V41 types.
    ''' </summary>
    Public Class CCommon
        ''' <summary>
        ''' 新しい構成に変換する(編集種別)
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag
            ' Members map by name; an unlisted V23 value falls through and returns the default
            ' (zero) value of the V41 enum.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.UNSPECIFIED
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.UNSPECIFIED
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.SUCCESS
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.SUCCESS
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.INCOMPLETE
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.INCOMPLETE
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.DENIED
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.DENIED
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.FAIL
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.FAIL
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.ALL
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.ALL
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.CANCEL
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.CANCEL
            End Select
        End Function
        ''' <summary>
        ''' boolean変換
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' 未設定時
            If strParam = "" Then
                ' Nothing compares equal to "" in VB, so a Nothing string also yields False.
                Return False
            End If
            ' "True" or "False" in any case and numeric text convert ("0" is False, other numbers
            ' True); any other text throws InvalidCastException.
            Return CType(strParam, Boolean)
        End Function
    End Class
End Namespace
