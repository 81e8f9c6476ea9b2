' Holds the V23 to V30 helpers used by the converters: mapping a collection's edit-state flag, and
' reading a Boolean from a string.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine

Namespace V23toV30.Common
Public Class CCommon
    ''' <summary>
    ''' コレクションの変更状態を変換します。
    ''' </summary>
    ''' <param name="objEditFlag">コレクションの変更状態</param>
    ''' <returns>変換したコレクションの変更状態</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag


        ' The flag mapping is left entirely to the DataConvertV30 library.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag)

    End Function

    ''' <summary>
    ''' 文字列をBoolean値に変換
    ''' </summary>
    ''' <param name="strParam"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' VB string equality treats Nothing as empty, so a null string also returns False here.
        If strParam = "" Then

            Return False

        End If

        ' CBool accepts "True" and "False" in any case, and numeric text. So "0" gives False, "1"
        ' gives True, and any other text throws InvalidCastException.
        Return CBool(strParam)

    End Function


End Class
End Namespace
