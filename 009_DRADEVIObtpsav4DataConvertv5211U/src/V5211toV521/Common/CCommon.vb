Namespace V5211toV521.Common
Public Class CCommon
    ''' <summary>
    ''' É√ÉOÉçÅ[ÉoÉãÉIÉuÉWÉFÉNÉgï“èWÉtÉåÅ[ÉÄÉ^ÉCÉvÇÃïœä∑
    ''' </summary>
    ''' <param name="objEditFlag">ïœä∑àÀë∂</param>
    ''' <returns>ïœä∑å„ÉIÉuÉWÉFÉNÉgî≠çs</returns>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag
        ' Maps each flag by name, not by numeric value. Any other value falls through, and the
        ' function returns the enum's default (zero) value.
        Select Case objEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.ADD
                Return DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.ADD
            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NON
                Return DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NON
            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.DELETE
                Return DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.DELETE
            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.LOST
                Return DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.LOST
            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.UPDATE
                Return DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.UPDATE
            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.SAME
                Return DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.SAME
            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.SHARE
                Return DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.SHARE
        End Select
    End Function

    Public Shared Function ConvertFunctionLimitV5211toV521forPrint(ByVal source As String, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
        ' Only an exact, case-sensitive "Off" is kept. Any other value becomes a fixed level,
        ' including empty or Nothing, and the source's own level is dropped.
        If "Off".Equals(source) Then
            Return "Off"
        End If
        ' oAppOption must not be Nothing here. It is only read when the source is not "Off".
        If oAppOption.BulkFunctionConvertTrueIsColor Then
            Return "All"
        Else
            Return "BlackOnly"
        End If
    End Function
End Class
End Namespace
