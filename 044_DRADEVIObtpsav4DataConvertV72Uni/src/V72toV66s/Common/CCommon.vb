' Holds shared helpers for the V72-to-V66s conversion. One maps record edit states between the two
' enum types. The other derives a V66s print limit string from a V72 value and the application
' options.
Namespace V72toV66s.Common
    Public Class CCommon

        ''' <summary>
        ''' 編集フラグ変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66s.Device.Common.CEnumDefine.EEditFlag
            Dim retFlag As DataObjectV66s.Device.Common.CEnumDefine.EEditFlag
            ' Each V72 edit state maps to the V66s member of the same name. Any other value
            ' matches no case and returns retFlag, which is never assigned and so holds the
            ' default value of the V66s enum.
            Select Case objEditFlag
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return retFlag
        End Function

        Public Shared Function ConvertFunctionLimitV72toV66sforPrint(source As String, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            Dim retstr As String
            ' Only the exact, case-sensitive string "Off" is kept. Anything else, including
            ' Nothing, becomes "All" when the option treats true as color and "BlackOnly"
            ' otherwise. For example, "On" gives "All" with the option set and "BlackOnly" without
            ' it.
            If "Off".Equals(source) = True Then
                retstr = "Off"
            ElseIf oAppOption.BulkFunctionConvertTrueIsColor = True Then
                retstr = "All"
            Else
                retstr = "BlackOnly"
            End If

            Return retstr
        End Function
    End Class

End Namespace
