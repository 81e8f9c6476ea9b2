Namespace V30tov51.Common

    Public Class CCommon

        ''' <summary>
        ''' V30型をV51型の編集フラグへ変換する
        ''' </summary>
        ''' <param name="objEditFlag">V30型の編集フラグ</param>
        ''' <returns>V51型の編集フラグ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) _
                                             As v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag

            ' Each V30 flag maps to the V51 member of the same name. A value outside these seven
            ' leaves the Select without a Return, so the function yields the V51 enum's zero
            ' value.
            Select Case objEditFlag
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NoEdit
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NoEdit
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Notsend
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Notsend
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Edit
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Edit
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Add
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Add
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Init
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Init
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.EditFromInit
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.EditFromInit
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.AddFromInit
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.AddFromInit
            End Select

        End Function

        ''' <summary>
        ''' 変換
        ''' </summary>
        ''' <param name="strParam">変換対象</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean


            ' The = "" test is also true for Nothing, so a missing value reads as False instead of
            ' reaching the conversion.
            If strParam = "" Then
                Return False
            End If


            ' CType accepts "True" or "False" in any case, and numeric text: "0" gives False and
            ' "1" gives True. Any other text throws InvalidCastException.
            Return CType(strParam, Boolean)

        End Function

    End Class

End Namespace
