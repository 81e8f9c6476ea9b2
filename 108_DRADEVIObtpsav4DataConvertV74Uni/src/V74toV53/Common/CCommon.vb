' Shared helpers for the V74-to-V53 converters. The first maps the edit-state enum one-to-one by
' member name. The second reduces a V74 print function limit to a V53 string value chosen from the
' app options.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Box

Namespace V74toV53.Common
    Public Class CCommon

        ''' <summary>
        ''' EditFlag変換関数
        ''' </summary>
        ''' <param name="objEditFlag">変換元のEditFlag</param>
        ''' <returns>変換先のEditFlag</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) _
                               As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            ' Left unassigned, so any V74 value not listed below returns the V53 enum's default
            ' value.
            Dim retData As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven listed members maps to the V53 member of the same name. Matching
            ' is by member, so the two enums need not share numeric values.
            Select Case objEditFlag
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return retData
        End Function

        '----UseTypeFunctionProviso
        Public Shared Function ConvertFunctionLimitV74toV53forPrint(ByVal source As String, _
                                                                  ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            ' Only an exact "Off" stays "Off". Any other source, including Nothing, is replaced by
            ' a value chosen from the app option alone, ignoring the source. For example, "On"
            ' with BulkFunctionConvertTrueIsColor True gives "All", and with it False gives
            ' "BlackOnly".
            Dim retData As String = ""
            If "Off".Equals(source) Then
                retData = "Off"
            ElseIf oAppOption.BulkFunctionConvertTrueIsColor = True Then
                retData = "All"
            Else
                retData = "BlackOnly"
            End If
            Return retData
        End Function
        '----UseTypeFunctionProviso

    End Class
End Namespace
