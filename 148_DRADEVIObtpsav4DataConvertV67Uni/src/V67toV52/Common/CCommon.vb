Namespace V67toV52.Common
Public Class CCommon
    ''' <summary>
    ''' Maps each V67 edit flag to the V52 flag of the same name. A value outside these cases leaves
    ''' editFlag unassigned, so the V52 enum's zero value is returned.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag
        Dim editFlag As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
        Return editFlag
    End Function
    ''' <summary>
    ''' Reduces a V67 print limit to a V52 one. The case-sensitive "Off" is kept. Anything else,
    ''' including Nothing or "off", becomes "All" when BulkFunctionConvertTrueIsColor is set, and
    ''' "BlackOnly" otherwise. oAppOption is read only in that second path.
    ''' </summary>
    Public Shared Function ConvertFunctionLimitV67toV52forPrint(ByVal source As String, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
        If "Off".Equals(source) Then
            Return "Off"
        Else
            If oAppOption.BulkFunctionConvertTrueIsColor Then
                Return "All"
            Else
                Return "BlackOnly"
            End If
        End If
    End Function


End Class
End Namespace
