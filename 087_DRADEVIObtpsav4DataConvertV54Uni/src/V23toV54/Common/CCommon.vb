Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V23toV54.Common
    Public Class CCommon
        ''' <summary>
        ''' 更新状態をV23からV54に変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function _
        GetEditFlag(ByVal objEditFlag As V23.Device.Common.CEnumDefine.EEditFlag) _
            As CEnumDefine.EEditFlag

            ' Maps by member name, so it does not rely on the two enums sharing numeric values. A
            ' value with no Case here leaves the function without a Return. That yields the V54
            ' enum's default value, numeric zero.
            Select Case objEditFlag

                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.eAdd
                    Return CEnumDefine.EEditFlag.eAdd
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.eNoEdit
                    Return CEnumDefine.EEditFlag.eNoEdit
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.eReplace
                    Return CEnumDefine.EEditFlag.eReplace
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.eUpdate
                    Return CEnumDefine.EEditFlag.eUpdate
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.eDel
                    Return CEnumDefine.EEditFlag.eDel
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.eDiff
                    Return CEnumDefine.EEditFlag.eDiff
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.eCompare
                    Return CEnumDefine.EEditFlag.eCompare
            End Select
        End Function

        ''' <summary>
        ''' Convert string to boolean
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks>if strParam is null or empty, return false value</remarks>
        Public Shared Function _
        ChengeBoolean(ByVal strParam As String) As Boolean

            ' In VB, comparing Nothing with "" is also true, so both Nothing and an empty string
            ' return False.
            If (strParam = "") Then
                Return False
            End If

            ' Accepts "True" or "False" in any letter case, or a numeric string: "0" gives False
            ' and "12" gives True. Any other text throws InvalidCastException.
            Return CType(strParam, Boolean)

        End Function

    End Class
End Namespace
