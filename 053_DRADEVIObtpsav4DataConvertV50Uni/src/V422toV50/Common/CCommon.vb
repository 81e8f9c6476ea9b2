Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common

Namespace V422toV50.Common
    ''' <summary>
    ''' Convert class for Common class.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Get EditFlag.
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns>EditFlag.</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag) As DataObjectV50.Device.Common.CEnumDefine.EEditFlag

            ' Each V42.2 edit flag is mapped to the V50 member of the same name. A value outside
            ' these seven cases falls through the Select. The function then returns the default
            ' (zero) value of the V50 enum.
            Select Case objEditFlag
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.eAdd
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.eAdd
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.eConverted
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.eConverted
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.eEdited
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.eEdited
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.eNone
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.eNone
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.eNoneData
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.eNoneData
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.eNoneTarget
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.eNoneTarget
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.eSupport
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.eSupport
            End Select
        End Function

    End Class
End Namespace
