' Holds two shared helpers for the V66 to V60 conversion. GetEditFlag maps an edit-state enum
' member to the V60 member of the same name. ConvertFunctionLimitV66toV60forPrint turns a V66
' print permission string into a V60 one, choosing the value from an application option.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device

Namespace V66toV60
    Namespace Common
        Public Class CCommon

            ''' <summary>
            ''' オブジェクトの状態
            ''' </summary>
            ''' <param name="objEditFlag"></param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Shared Function GetEditFlag(objEditFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As DataObjectV60.Device.Common.CEnumDefine.EEditFlag
                ' Each of the seven named states maps one to one by member name, not by numeric
                ' value.
                Select Case objEditFlag
                    Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                        Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                        Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended
                    Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                        Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
                    Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError
                        Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.OnError
                    Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                        Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Case Else
                        ' Any other value falls back to New on the enum type, which yields its
                        ' zero value instead of raising an error.
                        Dim objret As New DataObjectV60.Device.Common.CEnumDefine.EEditFlag()
                        Return objret
                End Select
            End Function

            Public Shared Function ConvertFunctionLimitV66toV60forPrint(source As String, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
                ' String.Equals compares ordinally and is case-sensitive, so only "Off" exactly is
                ' kept as it is. Values such as "off" or Nothing go on to the option check,
                ' because Equals returns False for a Nothing argument.
                If ("Off").Equals(source) Then
                    Return "Off"
                End If
                ' Every value other than "Off" becomes "All" when BulkFunctionConvertTrueIsColor
                ' is set and "BlackOnly" otherwise, so the source text is not examined further.
                If oAppOption.BulkFunctionConvertTrueIsColor Then
                    Return "All"
                Else
                    Return "BlackOnly"
                End If
            End Function
        End Class
    End Namespace
End Namespace
