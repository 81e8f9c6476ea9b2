Imports DRADEVIO.bt.psa.v4.DataConvertV72
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Namespace V23toV72.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each V23 edit flag to the V72 member of the same name. A value not listed here reaches
    ''' End Function without a Return, so the V72 enum's zero value is returned instead of an error.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Delete
                Return v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Delete
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.None
                Return v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.None
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modify
                Return v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modify
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.New_Modify
                Return v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.New_Modify
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Regist
                Return v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Regist
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Temporary_Modify
                Return v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Temporary_Modify
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Temporary_None
                Return v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Temporary_None
        End Select

    End Function
    ''' <summary>
    ''' 値を変換する
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If
    End Function
End Class
End Namespace
