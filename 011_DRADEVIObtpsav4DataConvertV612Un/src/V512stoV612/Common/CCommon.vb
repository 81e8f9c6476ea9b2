Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine
Namespace V512stoV612.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V512s edit flag to the V612 flag of the same name. A value not listed falls
        ''' through the Select and returns the default value of the V612 enum type.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As EEditFlag) As DataObjectV612.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case EEditFlag.Read
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Read
                Case EEditFlag.None
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.None
                Case EEditFlag.Add
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Add
                Case EEditFlag.Modify
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modify
                Case EEditFlag.Delete
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Delete
                Case EEditFlag.Discarded
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Discarded
                Case EEditFlag.Recorded
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Recorded
            End Select
        End Function
    End Class
End Namespace
