Imports v3 = DRADEVIO.bt.psa.v3
Imports v4 = DRADEVIO.bt.psa.v4

Namespace V32tov52.Common
    Public Class CCommon

        ''' <summary>
        ''' 編集状態フラグの変換処理
        ''' </summary>
        ''' <param name="objEditFlag">編集状態フラグ(v3.2)</param>
        ''' <returns>編集状態フラグ(v5.2)</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag

            ' Each v3.2 flag maps to the v5.2 member of the same name. A value not listed falls
            ' through with no Return and gives the enum's zero value.
            Select Case objEditFlag
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.synchronized
                    Return v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.synchronized
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.none
                    Return v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.none
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag._new
                    Return v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag._new
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.update
                    Return v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.update
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.SyncChange
                    Return v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.SyncChange
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.HistoryluStr01
                    Return v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.HistoryluStr01
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.HistoryluStr02
                    Return v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.HistoryluStr02
            End Select

        End Function

        ''' <summary>
        ''' 文字型のBoolean 
        ''' </summary>
        ''' <param name="strParam">v3.2の文字型Boolean</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Nothing compares equal to "" in Visual Basic, so both a missing and an empty value
            ' give False.
            If strParam = "" Then
                Return False
            Else
                ' CType accepts "True" or "False" in any case, and numeric text: "0" gives False
                ' and "1" gives True. Any other text throws InvalidCastException.
                Return CType(strParam, Boolean)
            End If
        End Function

    End Class
End Namespace
