' Maps V72 edit-state enums and print function-limit strings to their V65 values.
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72
Imports V65 = DRADEVIO.bt.psa.v4.DataObjectV65

Namespace V72toV65.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(objEditFlag As V72.Device.Common.CEnumDefine.EEditFlag) As V65.Device.Common.CEnumDefine.EEditFlag
            Dim NewEditFlag As V65.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven listed edit states maps to the V65 member of the same name. Any
            ' other value matches no case and returns NewEditFlag, which was never assigned and so
            ' holds the enum's default zero value.
            Select Case objEditFlag
                Case V72.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V65.Device.Common.CEnumDefine.EEditFlag.Modified
                Case V72.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return V65.Device.Common.CEnumDefine.EEditFlag.Appended
                Case V72.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V65.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case V72.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V65.Device.Common.CEnumDefine.EEditFlag.Registered
                Case V72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case V72.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return V65.Device.Common.CEnumDefine.EEditFlag.OnError
                Case V72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V65.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return NewEditFlag
        End Function

        ''' <summary>
        ''' V72→V65へのFunctionLimitの変換処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertFunctionLimitV72toV65forPrint(ByVal source As String, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String

            ' Select Case True takes the first case that evaluates to True, so a source equal to
            ' "Off" wins regardless of the option. Any other value, including Nothing or "off",
            ' becomes "All" when BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise.
            ' oAppOption is only read when source is not "Off".
            Select Case True
                Case "Off".Equals(source)
                    Return "Off"

                Case oAppOption.BulkFunctionConvertTrueIsColor
                    Return "All"

                Case Else
                    Return "BlackOnly"

            End Select

        End Function

    End Class

End Namespace
