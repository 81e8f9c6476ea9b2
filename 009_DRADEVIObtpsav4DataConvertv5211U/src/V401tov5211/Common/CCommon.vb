' Maps a V401 edit flag to the V5211 flag of the same name, covering Registered and Modified.
Namespace V401tov5211.Common
    Public Class CCommon
        ''' <summary>
        ''' A flag that matches none of the cases reaches End Function without a Return, so the
        ''' function yields the default value of the V5211 enum instead of throwing.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                ' The mapping goes by member name rather than number, so it does not depend on the
                ' two enums numbering their members alike.
                Case V4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                Case V4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                Case V4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                Case V4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                Case V4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                Case V4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                Case V4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Function
    End Class
End Namespace
