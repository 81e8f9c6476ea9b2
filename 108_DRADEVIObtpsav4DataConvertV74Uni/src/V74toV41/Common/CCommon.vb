Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV74
Namespace V74toV41.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V74 edit flag to the V41 flag of the same name. A value not listed in the
        ''' Select leaves result unassigned, so the function returns the V41 enum member whose value
        ''' is 0, with no error raised.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
            Dim result As DataObjectV41.Device.Common.CEnumDefine.EEditFlag

            Select objEditFlag
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.cAdd
                    result = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.cAdd
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.cNone
                    result = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.cNone
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.cUpdate
                    result = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.cUpdate
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.cDelete
                    result = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.cDelete
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.cInquiry
                    result = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.cInquiry
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.cError
                    result = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.cError
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.cOverWrite
                    result = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.cOverWrite
            End Select

            Return result
        End Function
    End Class
End Namespace
