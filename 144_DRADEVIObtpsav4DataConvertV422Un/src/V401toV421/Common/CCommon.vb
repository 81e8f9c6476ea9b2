Option Explicit On
Option Infer Off
Option Strict On

Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine


Namespace V401toV421.Common
Public Class CCommon
#Region "Method Area"

    ''' <summary>
    ''' Flags are mapped by name, not by numeric value, so the two enums may number their members
    ''' differently. A value not listed reaches End Function and returns the default of EEditFlag
    ''' (value 0).
    ''' </summary>
    Public Shared Function GetEditFlag(objEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As DataObjectV421.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NEW
                Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NEW
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.None
                Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.None
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.UPDATE
                Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.UPDATE
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.CHANGE_STATE
                Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.CHANGE_STATE
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.PARTIAL_DELTED
                Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.PARTIAL_DELTED
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.PARTIAL_UPDATE
                Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.PARTIAL_UPDATE
            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.LOAD_BUT_NOTHING
                Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.LOAD_BUT_NOTHING
        End Select
    End Function

#End Region

End Class
End Namespace
