' Shared helpers used by the V32-to-V65 converters: one maps the edit flag enum between the two
' versions by member name, the other turns the V32 string flags into Booleans.
Imports DataObjectV65Common = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DataObjectV32Common = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common

Namespace V32toV65.Common

    Public Class CCommon

        ''' <summary>
        ''' 編集フラグの変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV32Common.CEnumDefine.EEditFlag) As DataObjectV65Common.CEnumDefine.EEditFlag

            ' Each of the seven V32 members maps to the V65 member of the same name, so the
            ' numeric values of the two enums need not agree.
            Select Case objEditFlag

                Case DataObjectV32Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV65Common.CEnumDefine.EEditFlag.Modified

                Case DataObjectV32Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV65Common.CEnumDefine.EEditFlag.Appended

                Case DataObjectV32Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV65Common.CEnumDefine.EEditFlag.Deleted

                Case DataObjectV32Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV65Common.CEnumDefine.EEditFlag.Registered

                Case DataObjectV32Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV65Common.CEnumDefine.EEditFlag.NotRegistered

                Case DataObjectV32Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV65Common.CEnumDefine.EEditFlag.OnError

                Case DataObjectV32Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV65Common.CEnumDefine.EEditFlag.OnErrorDuplicate

            End Select

            ' Any V32 value not listed above falls through to here; Nothing for an enum gives its
            ' default zero value instead of raising an error.
            Return Nothing

        End Function

        ''' <summary>
        ''' 文字列をbooleanに変換する
        ''' </summary>
        ''' <param name="strParam">該当するプロパティ名</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string compares equal to "", so both Nothing and the empty
            ' string return False.
            If strParam = "" Then
                Return False
            Else
                ' Uses the runtime string-to-Boolean conversion: "True" or "False" in any letter
                ' case, or a number, where "0" gives False and "1" gives True; any other text
                ' throws InvalidCastException.
                Return CType(strParam, Boolean)
            End If
        End Function

    End Class
End Namespace
