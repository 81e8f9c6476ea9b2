Option Explicit On

Namespace V421toV40.Common
    Public Class CCommon
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Maps each V421 edit flag to the V40 member of the same name. A source value with no Case
        ''' here returns the V40 enum's zero value.
        ''' </summary>
        Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As DataObjectV40.Device.Common.CEnumDefine.EEditFlag
            ' Nothing assigned to an enum gives its zero value. That value is the result for any
            ' unmatched flag.
            Dim ReVal As DataObjectV40.Device.Common.CEnumDefine.EEditFlag = Nothing
            Select Case objEditFlag
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Normal
                    ReVal = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Normal
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Edit
                    ReVal = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Edit
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.None_Data
                    ReVal = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.None_Data
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Manual
                    ReVal = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Manual
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.No_Select
                    ReVal = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.No_Select
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Program
                    ReVal = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Program
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.DataInvalid
                    ReVal = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.DataInvalid
            End Select
            Return ReVal

        End Function

    End Class
End Namespace
