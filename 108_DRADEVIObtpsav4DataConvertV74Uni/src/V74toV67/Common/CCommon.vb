' Holds small value converters shared by the v74-to-v67 code. One maps edit-state enum members by
' name; the other turns a v74 print function-limit string into the v67 form, guided by an app
' option.
Option Strict On

Imports v74device = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine
Imports v67device = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine

Namespace V74toV67.Common
    Public Class CCommon
        ''' <summary>
        ''' Each of the seven listed v74 members maps to the v67 member of the same name. Any other
        ''' value falls through and returns nEditFlag, which is never assigned and so holds the v67
        ''' enum's default (zero) value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v74device.EEditFlag) As v67device.EEditFlag
            Dim nEditFlag As v67device.EEditFlag
            Select Case objEditFlag
                Case v74device.EEditFlag.Modified
                    Return v67device.EEditFlag.Modified
                Case v74device.EEditFlag.Appended
                    Return v67device.EEditFlag.Appended
                Case v74device.EEditFlag.Deleted
                    Return v67device.EEditFlag.Deleted
                Case v74device.EEditFlag.Registered
                    Return v67device.EEditFlag.Registered
                Case v74device.EEditFlag.NotRegistered
                    Return v67device.EEditFlag.NotRegistered
                Case v74device.EEditFlag.OnError
                    Return v67device.EEditFlag.OnError
                Case v74device.EEditFlag.OnErrorDuplicate
                    Return v67device.EEditFlag.OnErrorDuplicate
            End Select
            Return nEditFlag
        End Function


        ''' <summary>
        ''' Function Limitオプションを変換する
        ''' </summary>
        ''' <param name="source">変換元がOn/Offの場合：　変換先がOn/Offの場合：　変換元がAll/BlackOnlyの場合：　変換先がAll/BlackOnlyの場合：</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>v67の形式</returns>
        Public Shared Function ConvertFunctionLimitV74toV67forPrint(ByVal source As String, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            ' String.Equals is exact and case-sensitive, so only "Off" keeps printing off, and any
            ' other value, including Nothing or "OFF", counts as enabled. For example, "On"
            ' becomes "All" when BulkFunctionConvertTrueIsColor is True and "BlackOnly" when it is
            ' False.
            If "Off".Equals(source) Then
                '変換元がOn/Offの場合：　変換先がOn/Offの場合：　
                Return "Off"
            ElseIf oAppOption.BulkFunctionConvertTrueIsColor Then
                Return "All"
            Else
                Return "BlackOnly"
            End If
        End Function

    End Class
End Namespace
