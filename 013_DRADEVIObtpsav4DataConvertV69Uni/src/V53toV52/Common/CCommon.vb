' Shared helpers that map V53 enum and string values to their V52 equivalents.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V53toV52.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V53 edit flag to the V52 flag of the same name. A value that matches none of
        ''' the cases leaves the result at the V52 enum's default value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As DataObjectV52.Device.Common.CEnumDefine.EEditFlag
            Dim retStrEditFlag As DataObjectV52.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                    retStrEditFlag = DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    retStrEditFlag = DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                    retStrEditFlag = DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    retStrEditFlag = DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                    retStrEditFlag = DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                    retStrEditFlag = DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    retStrEditFlag = DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
            End Select
            Return retStrEditFlag
        End Function
        ''' <summary>
        ''' Returns "Off" unchanged; any other value, including Nothing, becomes a print limit
        ''' chosen by the app option. For example, "On" becomes "All" when
        ''' BulkFunctionConvertTrueIsColor is True and "BlackOnly" when it is False. The "Off" test
        ''' is an exact, case-sensitive String.Equals.
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV53toV52forPrint(ByVal source As String, ByVal oAppOption As CAppOption) As String
            If "Off".Equals(source) Then
                Return "Off"
            End If
            If oAppOption.BulkFunctionConvertTrueIsColor Then
                Return "All"
            End If
            Return "BlackOnly"
        End Function
    End Class
End Namespace
