' Maps V23 edit flags to V30 by delegation and turns oem.xml string parameters into Boolean
' values.
Namespace V23toV30.Common
Public Class CCommon

    ''' <summary>Convert函数体</summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag)
    End Function

    ''' <summary>Convert函数体</summary>
    ''' <param name="strParam">v23的配置文件oem.xml里的参数</param>
    ''' <remarks>获取oem.xml里的参数，转换为bool类型</remarks>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' In VB, Nothing also compares equal to "", so a missing parameter also gives False.
        If strParam = "" Then

            Return False

        End If

        ' CBool accepts "True" or "false" and numeric text, so "0" gives False and "1" gives True;
        ' other text such as "abc" throws InvalidCastException.
        Return CBool(strParam)

    End Function
End Class
End Namespace
