Namespace V32toV53.Common
    ''' <summary>
    ''' Shared helpers used by the V32-to-V53 conversion classes.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' 編集Flag対する値の変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            ' Each member maps to the V53 member of the same name. Any other value leaves the
            ' Select without a Return, so the function yields the V53 enum's zero value.
            Select Case objEditFlag

                Case bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotSet
                    Return bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotSet
                Case bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Unknown
                    Return bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Unknown
                Case bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Add
                    Return bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Add
                Case bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Edit
                    Return bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Edit
                Case bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Delete
                Case bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OverWrite
                    Return bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OverWrite
                Case bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Change
                    Return bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Change
            End Select

        End Function


        ''' <summary>
        ''' 文字列からBoolean変換
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB, Nothing compares equal to "", so both Nothing and empty text give False.
            ' Other text goes through CBool: "true" or "False" in any case, and numeric text such
            ' as "0" or "1", convert. Anything else throws InvalidCastException.
            If (strParam = "") Then Return False
            Return CBool(strParam)
        End Function

    End Class
End Namespace
