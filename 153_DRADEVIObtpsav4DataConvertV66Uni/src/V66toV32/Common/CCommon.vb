' Maps a V66 edit flag onto the matching V32 edit flag.
Namespace V66toV32.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag
            ' Select Case runs only the first matching branch, so only Modified and Registered
            ' produce a value. Any other flag leaves the result at the enum's default value,
            ' because the function name is the result variable and nothing else assigns it.
            Select Case objEditFlag
                Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                    GetEditFlag = v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                    GetEditFlag = v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                    GetEditFlag = v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                    GetEditFlag = v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                    GetEditFlag = v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                    GetEditFlag = v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                    GetEditFlag = v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Function
    End Class
End Namespace
