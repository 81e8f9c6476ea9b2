Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V23toV53.Common
''' <summary>
''' ConvertÅ¤Common
''' </summary>
''' <remarks></remarks>
Public Class CCommon

    ''' <summary>
    ''' Get triÄÛÌe©Ì
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        'üÁÚðó¯æè
        Select Case objEditFlag
            ' This maps V23 straight to V53 without passing through V30. It maps by member name,
            ' not by numeric value. A value not listed leaves the Select, which has no Case Else,
            ' and the function returns the V53 enum's default value, zero.
            Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.ADD
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.ADD
            Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.DELETE
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DELETE
            Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.MODIFY
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.MODIFY
            Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.UNCHANGE
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.UNCHANGE
            Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.CREDENTIAL_NETWORK_ACCESS_CHANGE
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.CREDENTIAL_NETWORK_ACCESS_CHANGE
            Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.CREDENTIAL_NETWORK_ACCESS_DELETE
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.CREDENTIAL_NETWORK_ACCESS_DELETE
            Case bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.CREDENTIAL_NETWORK_ACCESS_MODIFY
                Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.CREDENTIAL_NETWORK_ACCESS_MODIFY

        End Select
    End Function

    ''' <summary>
    ''' StringðTRUEAFALSE Booleanð
    ''' </summary>
    ''' <param name="strParam"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' Nothing equals an empty string in Visual Basic, so both give False. Other text goes to
        ' CBool, which throws InvalidCastException for anything but True, False or a number.
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If
    End Function

End Class
End Namespace
