Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine

Namespace V23toV30.Common
''' <summary>
''' Convert¤¤Commonè
''' </summary>
''' <remarks></remarks>
Public Class CCommon

    ''' <summary>
    ''' Get EditFlag
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
        Return v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon.GetEditFlag(objEditFlag)
    End Function

    ''' <summary>
    ''' String True,False Boolean liF
    ''' </summary>
    ''' <param name="strParam"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' Nothing also equals an empty string in Visual Basic, so both give False. Other text goes
        ' to CBool, which accepts True or False in any case or a number, and throws
        ' InvalidCastException otherwise.
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If
    End Function

End Class
End Namespace
