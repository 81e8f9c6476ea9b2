' Holds shared helpers that the V30-to-V50 converters call for two recurring steps: translating an
' edit-state enum value member by member, and turning a V30 string setting into a Boolean.
Namespace V30toV50.Common

    Public Class CCommon

        ''' <summary>
        ''' クラスタイプをEditFlag型に変換します
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DataObjectV50.Device.Common.CEnumDefine.EEditFlag

            ' This stays unassigned when objEditFlag matches none of the seven cases, so the
            ' function then returns the V50 enum's default (zero) value.
            Dim enmEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag
            ' Each V30 member maps to the V50 member of the same name, so the mapping follows
            ' member names, not the numeric values either enum uses.
            Select Case objEditFlag
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    enmEditFlag = v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    enmEditFlag = v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    enmEditFlag = v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return enmEditFlag
        End Function

        ''' <summary>
        ''' 文字列をBoolean型に変換します
        ''' </summary>
        ''' <param name="strParam">変換元文字列</param>
        ''' <returns>変換結果</returns>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            Dim blnResult As Boolean = False
            ' Empty input yields False without reaching CBool. So does Nothing, since VB compares
            ' Nothing as equal to "".
            If strParam = "" Then
                blnResult = False
            Else
                ' CBool accepts "True"/"False" in any letter case and numeric text: "0" gives
                ' False and "2" gives True. Any other text throws InvalidCastException to the
                ' caller.
                blnResult = CBool(strParam)
            End If

            Return blnResult

        End Function

    End Class

End Namespace
