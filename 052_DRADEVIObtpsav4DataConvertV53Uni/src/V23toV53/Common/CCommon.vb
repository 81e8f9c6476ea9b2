' Shared helpers for the V23-to-V53 conversion: one maps edit-state enum values between the two
' object models, and one turns a setting string into a Boolean. Neither helper keeps state.
Imports V23Object = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports V30Object = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports V53Object = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V23toV53.Common
    ''' <summary>
    ''' 変換処理を行う
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon
        ''' <summary>
        ''' 編集フラグを変換する
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V23Object.CEnumDefine.EEditFlag) As V53Object.CEnumDefine.EEditFlag
            Dim Result As V53Object.CEnumDefine.EEditFlag
            Select Case objEditFlag
                ' Each of the seven listed V23 flags maps to the V53 member of the same name,
                ' matched by member rather than by numeric value.
                Case V23Object.CEnumDefine.EEditFlag.Modified
                    Return V53Object.CEnumDefine.EEditFlag.Modified
                Case V23Object.CEnumDefine.EEditFlag.Appended
                    Return V53Object.CEnumDefine.EEditFlag.Appended
                Case V23Object.CEnumDefine.EEditFlag.Deleted
                    Return V53Object.CEnumDefine.EEditFlag.Deleted
                Case V23Object.CEnumDefine.EEditFlag.Registered
                    Return V53Object.CEnumDefine.EEditFlag.Registered
                Case V23Object.CEnumDefine.EEditFlag.NotRegistered
                    Return V53Object.CEnumDefine.EEditFlag.NotRegistered
                Case V23Object.CEnumDefine.EEditFlag.OnError
                    Return V53Object.CEnumDefine.EEditFlag.OnError
                Case V23Object.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V53Object.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            ' Reached only for a V23 value not listed above. Result was never assigned, so the V53
            ' enum's default, numeric 0, is returned.
            Return Result
        End Function

        ''' <summary>
        ''' 文字列からBooleanに変換する
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim Result As Boolean = False
            ' In VB a Nothing string compares equal to "", so both Nothing and an empty string
            ' give False.
            If strParam = "" Then
                Result = False
            Else
                ' CBool accepts "True" or "False" in any case, and also numeric text: "true" gives
                ' True, "0" gives False and "2" gives True. Any other text, such as "abc", throws
                ' an InvalidCastException.
                Result = CBool(strParam)
            End If

            Return Result
        End Function
    End Class
End Namespace
