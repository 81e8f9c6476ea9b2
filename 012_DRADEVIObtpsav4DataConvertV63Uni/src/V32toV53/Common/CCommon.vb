' Shared helpers used by the V32-to-V53 converters. GetEditFlag maps an edit-flag enum member by
' name, and ChengeBoolean turns the string-typed V32 settings into the Booleans that V53 expects.
Namespace V32toV53.Common
    Public Class CCommon

        ''' <summary>
        ''' 編集Flag対する値の変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven named V32 members maps to the V53 member of the same name. Any
            ' other value matches no Case, so the function ends without Return and yields the V53
            ' enum's zero value.
            Select Case objEditFlag

                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function


        ''' <summary>
        ''' 文字列からBoolean変換
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic, comparing with "" is also true for Nothing, so both an empty and a
            ' missing setting give False.
            If (strParam = "") Then Return False
            ' CBool accepts "True" or "False" in any case, and numeric strings where nonzero is
            ' True (for example "1" gives True and "0" gives False). Any other text throws an
            ' InvalidCastException.
            Return CBool(strParam)
        End Function

    End Class
End Namespace
