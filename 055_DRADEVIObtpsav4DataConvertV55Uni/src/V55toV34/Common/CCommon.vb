Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common

Namespace V55toV34.Common
Public Class CCommon

    ''' <summary>
    ''' Each V55 edit flag maps to the V34 flag with the same name. Only these seven values are
    ''' handled.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As DataObjectV34.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.LOCKED
                Return CEnumDefine.EEditFlag.LOCKED
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NONEED
                Return CEnumDefine.EEditFlag.NONEED
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NOSET
                Return CEnumDefine.EEditFlag.NOSET
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NOTEXIST
                Return CEnumDefine.EEditFlag.NOTEXIST
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NULL
                Return CEnumDefine.EEditFlag.NULL
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.PREVIEW
                Return CEnumDefine.EEditFlag.PREVIEW
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.SET
                Return CEnumDefine.EEditFlag.SET
        End Select
    End Function
End Class
End Namespace
