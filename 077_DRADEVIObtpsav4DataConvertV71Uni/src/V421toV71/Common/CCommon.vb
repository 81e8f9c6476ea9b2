Namespace V421toV71.Common
    Public Class CCommon
        ''' <summary>
        ''' Get Common EditFlag
        ''' </summary>
        ''' <param name="objEditFlag">Common EditFlag</param>
        ''' <returns>Edit flag</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As DataObjectV71.Device.Common.CEnumDefine.EEditFlag
            ' A value not listed below leaves result at zero, the default for the V71 enum.
            Dim result As DataObjectV71.Device.Common.CEnumDefine.EEditFlag
            ' Values are matched by member name rather than by number, so differing underlying
            ' values between the two enums do not matter.
            Select Case objEditFlag
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Add : result = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Change : result = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Change
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deny : result = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deny
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Minus : result = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Minus
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.None : result = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Read : result = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Read
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Write : result = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Write
            End Select

            Return result
        End Function
    End Class
End Namespace
