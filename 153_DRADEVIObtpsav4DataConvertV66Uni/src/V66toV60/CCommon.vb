Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device

Namespace V66toV60
    Namespace Common
        ''' <summary>
        ''' Shared helpers for mapping V66 values to their V60 equivalents.
        ''' </summary>
        Public Class CCommon

            ''' <summary>
            ''' オブジェクトの状態
            ''' </summary>
            ''' <param name="objEditFlag"></param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Shared Function GetEditFlag(objEditFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As DataObjectV60.Device.Common.CEnumDefine.EEditFlag
                ' Each known flag maps to the V60 member of the same name. Any other value returns
                ' the V60 enum's zero value, not an error.
                Select Case objEditFlag
                    Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.None
                        Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.None
                    Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Add
                        Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Add
                    Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Edit
                        Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Edit
                    Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Delete
                        Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Delete
                    Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Max
                        Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Max
                    Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Read
                        Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Read
                    Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Write
                        Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Write
                    Case Else
                        Dim objret As New DataObjectV60.Device.Common.CEnumDefine.EEditFlag()
                        Return objret
                End Select
            End Function

            ''' <summary>
            ''' An exact, case-sensitive "Off" passes through unchanged. Every other value,
            ''' including Nothing, collapses to "All" or "BlackOnly" depending on the application
            ''' option. For example, "Color" with BulkFunctionConvertTrueIsColor False returns
            ''' "BlackOnly".
            ''' </summary>
            Public Shared Function ConvertFunctionLimitV66toV60forPrint(source As String, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
                If ("Off").Equals(source) Then
                    Return "Off"
                End If
                If oAppOption.BulkFunctionConvertTrueIsColor Then
                    Return "All"
                Else
                    Return "BlackOnly"
                End If
            End Function
        End Class
    End Namespace
End Namespace
