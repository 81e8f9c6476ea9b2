' Shared helpers for the v3.2→v5.2 converters. GetEditFlag maps a v3.2 edit-state value to the
' v5.2 value of the same name, and ChengeBoolean turns the v3.2 string-typed flags into real
' Booleans.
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

            ' Each of the seven v3.2 states is matched by member name rather than cast by number,
            ' so the mapping holds even if the two enums number their members differently.
            Select Case objEditFlag
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        ''' <summary>
        ''' 文字型のBoolean 
        ''' </summary>
        ''' <param name="strParam">v3.2の文字型Boolean</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB string comparison, Nothing equals "", so both a null and an empty flag give
            ' False.
            If strParam = "" Then
                Return False
            Else
                ' Uses VB's string-to-Boolean conversion. "True" or "false" in any letter case
                ' parse by name, and numeric text is True when nonzero, so "1" gives True and "0"
                ' gives False. Other text, such as "yes", raises an InvalidCastException.
                Return CType(strParam, Boolean)
            End If
        End Function

    End Class
End Namespace
