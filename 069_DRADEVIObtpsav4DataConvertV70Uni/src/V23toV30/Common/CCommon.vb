' Maps v2.3 edit flags to v3.0 ones through the bt.psa.v3 common converter, and turns setting
' strings into Boolean values.
Namespace V23toV30.Common

    ''' <summary>
    ''' 共通Convert
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' EditFlag変換
        ''' </summary>
        ''' <param name="objEditFlag">設定種別</param>
        ''' <returns>変換後設定種別</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag

            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag)

        End Function

        ''' <summary>
        ''' 数字の場合、文字列から論理型に変換します。
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' VB compares Nothing as equal to an empty string here, so both "" and Nothing return
            ' False without reaching CBool.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts numbers and True/False text: "0" gives False, while "1" or "2"
                ' gives True, and any other text throws InvalidCastException.
                Return CBool(strParam)
            End If

        End Function

    End Class

End Namespace
