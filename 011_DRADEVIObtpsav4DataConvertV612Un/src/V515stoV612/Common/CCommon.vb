Namespace V515stoV612.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V515s edit flag to the V612 member of the same name. A value not listed here
        ''' reaches End Function and returns the V612 enum's default value instead of raising an
        ''' error.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag) _
                                                                                as DataObjectv612.Device.common.Cenumdefine.EEditFlag
            Select Case objEditFlag
                Case objEditFlag.[ADD]
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.[ADD]
                Case objEditFlag.Unknown
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Unknown
                Case objEditFlag.Stay
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Stay
                Case objEditFlag.Change
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Change
                Case objEditFlag.Delete
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Delete
                Case objEditFlag.Reserve_Add
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Reserve_Add
                Case objEditFlag.Reserve_Change
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Reserve_Change

            End Select


        End Function
    End Class
End Namespace
