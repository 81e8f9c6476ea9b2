Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common

Namespace V50toV40.Common
''' <summary>
''' These are conversions shared by the V50 to V40 converters.
''' </summary>
Public Class CCommon

#Region "GetEditFlag"
    ''' <summary>
    ''' Each flag is mapped by name rather than by numeric value, so the two enums may number their
    ''' members differently. A value not listed here leaves ReturnEditFlag at its default, so the
    ''' V40 enum's zero value is returned.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag
        Dim ReturnEditFlag As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.ADD
                ReturnEditFlag = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.ADD
            Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.DELETE
                ReturnEditFlag = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.DELETE
            Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.DONOTHING
                ReturnEditFlag = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.DONOTHING
            Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.EDIT
                ReturnEditFlag = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.EDIT
            Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.EMPTY
                ReturnEditFlag = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.EMPTY
            Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.EXIST
                ReturnEditFlag = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.EXIST
            Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NOT_APPLICABLE
                ReturnEditFlag = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NOT_APPLICABLE
        End Select
        Return ReturnEditFlag
    End Function
#End Region

End Class
End Namespace
