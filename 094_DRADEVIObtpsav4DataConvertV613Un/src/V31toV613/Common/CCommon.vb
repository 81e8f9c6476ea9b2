' Shared helpers for the V3.1 to V6.13 conversion. GetEditFlag maps each V3.1 edit-flag member to
' the V6.13 member of the same name. ChengeBoolean turns V3.1 string-typed switches into Booleans,
' treating an empty string as False.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine
Imports V3DataObj = DRADEVIO.bt.psa.v3.DataObjectV31
Namespace V31toV613.Common

    ''' <summary>
    ''' ***********************************************************
    ''' *　Class名　：　CCommon
    ''' *　機能　　  ：　共通クラス
    ''' *　備考　　  ：　
    ''' ***********************************************************
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon
        ''' <summary>
        ''' 【オブジェクト変換】変更フラグメソッド
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V3DataObj.Device.Common.CEnumDefine.EEditFlag) As EEditFlag
            ' This is never assigned, so any V3.1 value not matched below returns the V6.13 enum's
            ' default (zero) value.
            Dim enumReturn As EEditFlag
            Select Case objEditFlag
                Case V3DataObj.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return EEditFlag.Modified
                Case V3DataObj.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return EEditFlag.Appended
                Case V3DataObj.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return EEditFlag.Deleted
                Case V3DataObj.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return EEditFlag.Registered
                Case V3DataObj.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return EEditFlag.NotRegistered
                Case V3DataObj.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return EEditFlag.OnError
                Case V3DataObj.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return EEditFlag.OnErrorDuplicate
            End Select
            Return enumReturn
        End Function
        ''' <summary>
        ''' String→Boolean変換
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB, Nothing compares equal to "", so both a null and an empty string give False
            ' without reaching CBool.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any letter case and numeric text, where zero
                ' is False and any other number is True. Any other text throws
                ' InvalidCastException to the caller.
                Return CBool(strParam)
            End If
        End Function

    End Class

End Namespace
