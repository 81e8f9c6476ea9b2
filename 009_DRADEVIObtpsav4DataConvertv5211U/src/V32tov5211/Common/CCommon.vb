' Shared helpers that turn version 3.2 data values into their version 5.2.11 forms. GetEditFlag
' maps an edit-flag enum member to the member of the same name in the newer enum. ChengeBoolean
' turns the older string fields into Boolean values. The converters in the UserAuth files call
' both while they copy settings field by field.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device


Namespace V32tov5211.Common
    ''' <summary>
    ''' ﾃﾞｰﾀｵﾌﾞｼﾞｪｸﾄｸﾗｽ変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' 編集フラグの変換を行います
        ''' </summary>
        ''' <param name="objEditFlag">旧ﾌﾗｸﾞｵﾌﾞｼﾞｪｸﾄ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven listed members maps to its namesake. Any other value reaches Case
            ' Else without a Return, so the function yields the default (zero) value of the v4
            ' enum.
            Select Case objEditFlag
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case Else

            End Select
        End Function

        ''' <summary>
        ''' 文字列をBooleanに変換します（空文字はFalse）
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In Visual Basic a Nothing string compares equal to "", so null and empty input both
            ' return False and never reach the cast.
            If strParam = "" Then
                Return False
            Else
                ' CType accepts text such as "True" or "false" and numeric strings, where any
                ' non-zero number gives True. Any other text throws InvalidCastException, which
                ' reaches the caller.
                Return CType(strParam, Boolean)
            End If

        End Function
    End Class

End Namespace
