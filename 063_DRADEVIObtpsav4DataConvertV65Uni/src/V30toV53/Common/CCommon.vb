' Helpers shared by the V30-to-V53 converters. One maps an edit state between the two enumerations
' member by member; the other turns the string flags of V30 data into Booleans.
Imports DRADEVIO.bt.psa.v3

Namespace V30toV53.Common
    Public Class CCommon
        ''' <summary>編集状態を返す</summary>
        ''' <param name="objEditFlag">編集状態(V30)</param>
        ''' <returns>編集状態(V53)</returns>
        Public Shared Function GetEditFlag( _
                        ByVal objEditFlag As DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            ' The mapping goes by member name, not by numeric value, so the two enums may order
            ' their members differently. A value outside the seven listed falls out of the Select,
            ' and the function then returns the default, zero value of the V53 enum.
            Select Case objEditFlag
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        ''' <summary>文字列をBoolean型に変換する</summary>
        ''' <param name="strParam">判定したい文字列</param>
        ''' <returns>Boolean値</returns>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' VB's string "=" treats Nothing as equal to "", so both give False. Any other text is
            ' parsed by CBool: "True" or "False" in any letter case, or a number where non-zero is
            ' True. Text that fits neither form throws InvalidCastException.
            If (strParam = "") Then
                Return False
            Else
                Return CBool(strParam)
            End If

        End Function

    End Class
End Namespace
