' Holds shared helpers for V72-to-V612 conversion. GetEditFlag maps edit-state flags between the
' two enum types. ConvertFunctionLimitV72toV612forPrint turns a V72 print limit string into a V612
' value. Both helpers are shared functions with no shared state, and their results depend only on
' their arguments.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V72toV612.Common
    Public Class CCommon
        '***************************************************************************************************
        '* Method	    : Public Function GetEditFlag(ByVal EditFlag As DataObjectUnity.NetworkSetting.Common.CEnumDefine.EEditFlag) As DataObjectV70.Device.Common.CEnumDefine.EEditFlag
        '* Class	    : Common.CCommon
        '* Descryption	: EditFlagの新旧変換を実施
        '* Param	    : 
        '* Return	    : 
        '* 　　	«Input»	    割当と追加対象項目の変更情報を取得してパタン実施
        '* 　　	«Output»	
        '* History   	: 2014/02/17 初版作成
        '***************************************************************************************************
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObjectV612.Device.Common.CEnumDefine.EEditFlag
            ' This variable is never assigned, so any V72 value not listed below falls through and
            ' returns the default (zero) value of the V612 enum.
            Dim objNewFlag As DataObjectV612.Device.Common.CEnumDefine.EEditFlag

            ' Each listed V72 member maps to the V612 member of the same name. The mapping goes by
            ' member name, not by underlying number, so the two enums can number their members
            ' differently without affecting the result.
            Select Case objEditFlag
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return objNewFlag
        End Function


        '***************************************************************************************************
        '*Function	    ：ConvertFunctionLimitV72toV612forPrint()
        '*Dis	discription 	    V72のprint2設定をV612に設定
        '*Input	    source		    V72オブジェクト
        '*Output	    String	    V612の設定値
        '*History	    2013/11/14		新規作成
        '***************************************************************************************************
        Public Shared Function ConvertFunctionLimitV72toV612forPrint(ByVal source As String, ByVal oAppOption As CAppOption) As String

            ' String.Equals is ordinal and case-sensitive, so only the exact string 'Off' stays
            ' 'Off'. Values such as 'off' or Nothing go on to the option check.
            If ("Off".Equals(source)) Then
                ConvertFunctionLimitV72toV612forPrint = "Off"
            ElseIf (oAppOption.BulkFunctionConvertTrueIsColor = True) Then
                ConvertFunctionLimitV72toV612forPrint = "All"
            Else
                ConvertFunctionLimitV72toV612forPrint = "BlackOnly"
            End If

        End Function

    End Class
End Namespace
