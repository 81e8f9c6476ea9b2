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

            ' Each old edit flag maps to the new flag of the same name, so every copied setting
            ' keeps its edit status through the upgrade.
            Select Case objEditFlag
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Update
                    Return v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Update
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.AllKeep
                    Return v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.AllKeep
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Keep
                    Return v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Keep
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Add
                    Return v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Add
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Update_Change
                    Return v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Update_Change
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Display
                    Return v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Display
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Delete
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

            ' A blank string gives False, so empty fields in the old format convert without error.
            ' VB also compares Nothing equal to "", so a Nothing string gives False as well.
            If strParam = "" Then
                Return False
            Else
                ' CType accepts "True" or "False" in any letter case, and numeric text, where "0"
                ' gives False and "1" gives True. Any other text raises InvalidCastException.
                Return CType(strParam, Boolean)
            End If

        End Function
    End Class

End Namespace
