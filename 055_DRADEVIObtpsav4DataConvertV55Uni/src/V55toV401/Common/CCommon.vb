Imports v401_Com = DRADEVIO.bt.psa.v4.DataObjectV401
Imports v4_Com = DRADEVIO.bt.psa.v4.DataObjectV55

Namespace V55toV401.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each v5.5 edit flag to the v4.0.1 flag of the same name.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag) _
               As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.CREATE_UPDATE
                Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.CREATE_UPDATE
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.UPDATE
                Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.UPDATE
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.DELETE
                Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.DELETE
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.UDEFINE
                Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.UDEFINE
            'v3.x Backward Start
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.CREATE
                Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.CREATE
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.CREATE_DELETE
                Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.CREATE_DELETE
            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.UPDATE_DELETE
                Return DataObjectV401.Device.Common.CEnumDefine.EEditFlag.UPDATE_DELETE
            ' Returning Nothing from an enum function gives the enum's zero value, not a null
            ' reference.
            Case Else
                Return Nothing
        End Select
    End Function

End Class
End Namespace
