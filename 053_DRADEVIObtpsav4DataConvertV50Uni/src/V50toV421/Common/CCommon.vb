Namespace V50toV421.Common
    '-----------------------------------------------------------------------------------------
    ' Class Name : CCommon
    '-----------------------------------------------------------------------------------------
    Public Class CCommon
#Region " Public Functions "


        '------------------------------------------------------------------------------------------------------------------------
        '   Function Name       : GetEditFlag
        '   Function Parameters : objEditFlag - V50 edit flag.
        '   Return Value        : Edit Flag
        '   Discription         : Convert edit flag to V421.
        '------------------------------------------------------------------------------------------------------------------------
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As DataObjectV421.Device.Common.CEnumDefine.EEditFlag
            ' Flags are matched by name, not by numeric value, so the two enums may number their
            ' members differently.
            Dim eFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag

            ' A V50 value with no Case below leaves eFlag unassigned, and the V421 enum's zero
            ' value is returned. A member added to the V50 enum needs a matching Case here, or it
            ' silently converts to that zero value.
            Select Case objEditFlag
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Disable
                    eFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Disable

                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.None
                    eFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.None

                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Max
                    eFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Max

                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Min
                    eFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Min

                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.FixedMin
                    eFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.FixedMin

                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.FixedMiddle
                    eFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.FixedMiddle

                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.FixedMax
                    eFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.FixedMax
            End Select

            Return eFlag
        End Function

#End Region
    End Class
End Namespace
