' Shared helpers that translate small v72 values into v60 ones: the edit-state enumeration and the
' print function-limit string.
Namespace V72toV60.Common
    Public Class CCommon

        ''' <summary>
        ''' for version 7.2(Dominator)
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObjectV60.Device.Common.CEnumDefine.EEditFlag

            ' Maps each v72 edit flag to the v60 member of the same name. A value matched by no
            ' Case reaches End Function without a Return, so VB returns the v60 enum's default
            ' value, zero.
            Select Case objEditFlag
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        ''' <summary>
        ''' for version 7.2(Dominator)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertFunctionLimitV72toV60forPrint( _
              ByVal source As String _
            , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String

            ' Only the exact string "Off" is kept. "Off".Equals is ordinal and case-sensitive, so
            ' "off", Nothing or any other value falls through to the colour choice. Example: "On"
            ' with BulkFunctionConvertTrueIsColor True gives "All", and with it False gives
            ' "BlackOnly".
            If "Off".Equals(source) Then
                Return "Off"
            Else
                If oAppOption.BulkFunctionConvertTrueIsColor Then
                    Return "All"
                Else
                    Return "BlackOnly"
                End If
            End If
        End Function

    End Class
End Namespace
