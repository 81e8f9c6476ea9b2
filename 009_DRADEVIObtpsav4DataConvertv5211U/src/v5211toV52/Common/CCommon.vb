Namespace v5211toV52.Common
Public Class CCommon
    ''' <summary>
    ''' Maps each edit flag to the member of the same name. A value not listed falls through and
    ''' returns the enum's default value, 0.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag

            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.attribute
                Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.attribute
            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.none
                Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.none
            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.movable
                Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.movable
            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.name
                Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.name
            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.fix
                Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.fix
            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.changeRemove
                Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.changeRemove
            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.financial
                Return DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.financial
        End Select
    End Function

    ''' <summary>
    ''' The source value only matters when it is exactly "Off". Any other value, including Nothing,
    ''' is replaced according to the option. Calling Equals on the literal means a Nothing source
    ''' does not throw.
    ''' </summary>
    Public Shared Function ConvertFunctionLimitv5211toV52forPrint(ByVal source As String, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
        If "Off".Equals(source) Then
            Return "Off"
        End If
        ' For example, "On" becomes "All" when the option is True and "BlackOnly" when it is
        ' False.
        If oAppOption.BulkFunctionConvertTrueIsColor Then
            Return "All"
        Else
            Return "BlackOnly"
        End If
    End Function
End Class
End Namespace
