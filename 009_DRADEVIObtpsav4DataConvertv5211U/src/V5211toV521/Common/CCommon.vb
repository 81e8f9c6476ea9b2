' Holds shared helpers that map V5211 enum and string values to their V521 forms.
Namespace V5211toV521.Common
Public Class CCommon
    ''' <summary>
    ''' É√ÉOÉçÅ[ÉoÉãÉIÉuÉWÉFÉNÉgï“èWÉtÉåÅ[ÉÄÉ^ÉCÉvÇÃïœä∑
    ''' </summary>
    ''' <param name="objEditFlag">ïœä∑àÀë∂</param>
    ''' <returns>ïœä∑å„ÉIÉuÉWÉFÉNÉgî≠çs</returns>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag
        ' Each V5211 edit flag maps to the V521 member of the same name. A value matching none of
        ' the seven cases leaves the function without a Return, so it yields the V521 enum's
        ' default value.
        Select Case objEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

    ''' <summary>
    ''' Only the exact, case-sensitive string "Off" is kept as is. Any other source, including
    ''' Nothing, is replaced by a value chosen from the app option, not from the source.
    ''' </summary>
    Public Shared Function ConvertFunctionLimitV5211toV521forPrint(ByVal source As String, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
        If "Off".Equals(source) Then
            Return "Off"
        End If
        ' For example, source "On" gives "All" when BulkFunctionConvertTrueIsColor is True and
        ' "BlackOnly" when it is False.
        If oAppOption.BulkFunctionConvertTrueIsColor Then
            Return "All"
        Else
            Return "BlackOnly"
        End If
    End Function
End Class
End Namespace
