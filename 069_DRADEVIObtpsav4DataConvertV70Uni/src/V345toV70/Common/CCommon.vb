Imports DataObjectV345 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports ConverterV70 = DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V345toV70
Imports DataObjectV70 = DRADEVIO.bt.psa.v4.DataObjectV70

Namespace V345toV70.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each flag by member name, not by numeric value. A V345 value with no Case here reaches
    ''' the end without a Return and yields the V70 enum's zero value. Adding a member to either
    ''' enum needs a Case here.
    ''' </summary>
    Public Shared Function GetEditFlag( _
        ByVal objEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag) _
        As DataObjectV70.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case Is = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.[Error]
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.[Error]
            Case Is = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.[New]
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.[New]
            Case Is = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Delete
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Delete
            Case Is = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Edit
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Edit
            Case Is = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.None
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.None
            Case Is = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Own
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Own
            Case Is = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Simple
                Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Simple
        End Select

    End Function

End Class
End Namespace
