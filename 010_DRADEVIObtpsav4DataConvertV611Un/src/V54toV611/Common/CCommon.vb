Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine

Namespace V54toV611.Common
    Public Class CCommon


        ''' <summary>
        ''' Each older edit flag is mapped to the newer one by member name, so differing numeric
        ''' values between the two enums do not matter. A value outside these seven cases falls
        ''' through and returns the default (zero) value of EEditFlag.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV54.Device.Common.CEnumDefine.EEditFlag) As EEditFlag
            Select Case objEditFlag
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Add
                    Return EEditFlag.Add
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return EEditFlag.Delete
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modify
                    Return EEditFlag.Modify
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.NoChange
                    Return EEditFlag.NoChange
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.AllAdd
                    Return EEditFlag.AllAdd
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.AllDelete
                    Return EEditFlag.AllDelete
                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.AllModify
                    Return EEditFlag.AllModify
            End Select
        End Function

    End Class
End Namespace
