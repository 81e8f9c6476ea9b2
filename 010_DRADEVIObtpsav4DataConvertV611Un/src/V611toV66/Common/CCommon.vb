' Shared helpers for the V611-to-V66 conversion. One maps the edit-state enum between the two data
' models. The other derives a V66 print permission string from a V611 one, using the application
' options.
Option Strict On
Option Explicit On

Imports V611 = DRADEVIO.bt.psa.v4.DataObjectV611
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V611toV66.Common
    Public Class CCommon


        ''' <summary>
        ''' Convert EEditFlag
        ''' </summary>
        ''' <param name="objEditFlag">V611 EEditFlag</param>
        ''' <returns>V66 EEditFlag</returns>
        Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV611.Device.Common.CEnumDefine.EEditFlag) As V66.Device.Common.CEnumDefine.EEditFlag

            ' Each V611 edit flag maps to the V66 flag of the same name. A value not listed here
            ' leaves the Select without a Return, and the function then returns the zero value of
            ' the V66 enum.
            Select Case objEditFlag
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V66.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return V66.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V66.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V66.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return V66.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select


        End Function
        ''' <summary>
        ''' Only the exact string "Off" stays "Off". Any other value, including Nothing
        ''' (String.Equals returns False for it), becomes "All" when BulkFunctionConvertTrueIsColor
        ''' is set and "BlackOnly" otherwise. For example, "On" with that option False gives
        ''' "BlackOnly".
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV611toV66forPrint(ByVal source As String, ByVal oAppOption As CAppOption) As String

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
