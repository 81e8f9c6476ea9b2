' Shared helpers for the V322-to-V50 conversion. One maps edit-state enum values between the two
' object models, member by member; the other turns the old model's string flags into Booleans. The
' authentication-setting converter calls both for fields whose type changes between versions.
Namespace V322toV50.Common
    Public Class CCommon

        ''' <summary>
        ''' EditFlag取得
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag
            ' Keeps its default, the V50 enum's zero value, and is returned only when the source
            ' value matches none of the seven cases below.
            Dim oEditFlag As bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag

            ' Each case maps by member name, so the result does not depend on the two enums using
            ' the same numeric values.
            Select Case objEditFlag
                Case bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                Case bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                Case bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                Case bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
                Case bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return oEditFlag

        End Function
        ''' <summary>
        ''' Boolean型に変換
        ''' </summary>
        ''' <param name="strParam">変換対象文字列</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim blnReturn As Boolean

            ' An empty string yields False. Nothing also does, because VB's = treats Nothing as
            ' equal to "". This avoids passing empty text to CBool.
            If strParam = "" Then
                blnReturn = False
            Else
                ' CBool accepts "True" or "False" in any letter case, and numeric text such as "0"
                ' (False) or "1" (True); any other text throws InvalidCastException.
                blnReturn = CBool(strParam)
            End If

            Return blnReturn

        End Function
    End Class
End Namespace
