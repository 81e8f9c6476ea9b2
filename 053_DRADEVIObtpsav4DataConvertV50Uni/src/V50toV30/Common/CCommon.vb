Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine
Namespace V50toV30.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each 5.0 edit flag to the 3.0 flag of the same name. A value without a Case is never
    ''' assigned, so the function returns the 3.0 enum's zero value. A flag added to the 5.0 enum
    ''' needs its own Case here.
    ''' </summary>
    Public Shared Function GetEditFlag( _
           ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As  _
           DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NONE
                GetEditFlag = v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NONE
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.INSERT
                GetEditFlag = v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.INSERT
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.DELETE
                GetEditFlag = v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.DELETE
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.SINGLE_UPDATE
                GetEditFlag = v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.SINGLE_UPDATE
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.FAX_BOX_ALL_UPDATE
                GetEditFlag = v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.FAX_BOX_ALL_UPDATE
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.ACCESSNUMBER
                GetEditFlag = v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.ACCESSNUMBER
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.SINGLE_UPDATE_INITIALIZE
                GetEditFlag = v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.SINGLE_UPDATE_INITIALIZE
        End Select
    End Function

End Class
End Namespace
