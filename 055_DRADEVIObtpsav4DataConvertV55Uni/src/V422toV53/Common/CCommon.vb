Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common

Namespace V422toV53.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps by member name, so the two enums may use different numeric values. A value with no
        ''' matching Case falls through and returns zero, the default for the V53 enum.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag

                Case CEnumDefine.EEditFlag.All
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.All
                Case CEnumDefine.EEditFlag.Erase
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Erase
                Case CEnumDefine.EEditFlag.Create
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Create
                Case CEnumDefine.EEditFlag.Delete
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Delete
                Case CEnumDefine.EEditFlag.Modify
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modify
                Case CEnumDefine.EEditFlag.SequenceNoUpdate
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.SequenceNoUpdate
                Case CEnumDefine.EEditFlag.StatusUpdate
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.StatusUpdate
            End Select
        End Function
    End Class
End Namespace
