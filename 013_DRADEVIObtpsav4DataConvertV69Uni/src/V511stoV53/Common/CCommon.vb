Imports KM = DRADEVIO.bt.psa.v4

Namespace V511stoV53.Common
Public Class CCommon

#Region "Function"

    ''' <summary>
    ''' Maps by member name, so the result does not rely on the two enums sharing numeric values. A
    ''' value that matches none of the seven cases reaches End Function and returns the default of
    ''' the return type, which is the enum's zero value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.ADD
                Return KM.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.ADD
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.DEL
                Return KM.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DEL
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.KEEP_OLD
                Return KM.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.KEEP_OLD
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.SET_NEW
                Return KM.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.SET_NEW
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.SET_NULL
                Return KM.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.SET_NULL
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.SET_ZERO
                Return KM.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.SET_ZERO
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.UPDATE
                Return KM.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.UPDATE
        End Select
    End Function

#End Region

#Region "+IsValid()"


#End Region

End Class
End Namespace
