Namespace V23toV40.Common
    ''' <summary>
    ''' Value mapping helpers shared by the V23 to V40 converters.
    ''' </summary>
    Public Class CCommon
        ''' <summary>
        ''' 新しい構成に変換する(編集種別)
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag
            ' Each V23 edit flag maps to the V40 member of the same name; an unlisted value falls
            ' through, and the function returns the V40 enum's default (zero) value.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.UNSPECIFIED
                    Return DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.UNSPECIFIED
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.SUCCESS
                    Return DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.SUCCESS
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.INCOMPLETE
                    Return DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.INCOMPLETE
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.DENIED
                    Return DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.DENIED
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.FAIL
                    Return DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.FAIL
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.ALL
                    Return DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.ALL
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.CANCEL
                    Return DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.CANCEL
            End Select
        End Function
        ''' <summary>
        ''' boolean変換
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB a Nothing string also equals "", so both missing and empty input give False.
            If strParam = "" Then
                Return False
            End If
            ' CType accepts "True" or "False" in any case and numeric text ("0" gives False, "5"
            ' gives True); any other text throws InvalidCastException.
            Return CType(strParam, Boolean)
        End Function
    End Class
End Namespace
