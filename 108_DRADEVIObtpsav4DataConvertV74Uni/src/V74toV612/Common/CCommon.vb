' Shared helpers that map V74 values to their V612 forms. Edit-state flags are mapped member by
' member, and print function-limit strings are chosen by an app option.
Option Strict On
Option Explicit On
Option Infer Off

Namespace V74toV612.Common
    Public Class CCommon
        ''' <summary>
        ''' 変更フラグコンバート
        ''' </summary>
        ''' <param name="objEditFlag">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DataObjectV612.Device.Common.CEnumDefine.EEditFlag
            ' This variable is never assigned, so a flag that matches no case below is returned as
            ' the enum's default value of zero.
            Dim objEdit As DataObjectV612.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven cases maps a V74 flag to the V612 member with the same name.
            Select Case objEditFlag
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return objEdit
        End Function

        Public Shared Function ConvertFunctionLimitV74toV612forPrint(ByVal source As String, _
                                             ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            ' Only the exact, case-sensitive string "Off" is kept. Any other value, Nothing
            ' included, becomes a print setting chosen by the app option.
            If "Off".Equals(source) Then
                Return "Off"
            Else
                ' For example, "On" becomes "All" when BulkFunctionConvertTrueIsColor is set and
                ' "BlackOnly" when it is not.
                If oAppOption.BulkFunctionConvertTrueIsColor Then
                    Return "All"
                Else
                    Return "BlackOnly"
                End If
            End If
        End Function
    End Class
End Namespace
