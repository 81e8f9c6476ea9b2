Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common

Namespace V23toV53.Common
Public Class CCommon
    ''' <summary>
    ''' コレクションの変更状態を変換します。
    ''' </summary>
    ''' <param name="objEditFlag">コレクションの変更状態</param>
    ''' <returns>変換したコレクションの変更状態</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag


        ' Maps by member name, not by numeric value, so the two enums may number their members
        ' differently. A V23 flag not listed here leaves the Select, and the function then returns
        ' the V53 enum's zero value.
        Select Case objEditFlag

            Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.ADD

                Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.ADD

            Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.DELETE

                Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DELETE

            Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.REPLACE

                Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.REPLACE

            Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.MOVE

                Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.MOVE

            ' 自動宛先復旧エラー用
            Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.DELETEBASE

                Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DELETEBASE

            Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.ADDBASE

                Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.ADDBASE

            Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.REPLACEADD

                Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.REPLACEADD

        End Select
    End Function

    ''' <summary>
    ''' 文字列をBoolean値に変換
    ''' </summary>
    ''' <param name="strParam"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' CBool throws on an empty string, so empty text returns False first. Nothing also returns
        ' False, because VB treats Nothing as equal to "".
        If strParam = "" Then

            Return False

        End If

        ' Accepts "True" or "False" in any case, or numeric text where zero is False; any other
        ' text throws InvalidCastException.
        Return CBool(strParam)

    End Function

End Class
End Namespace
