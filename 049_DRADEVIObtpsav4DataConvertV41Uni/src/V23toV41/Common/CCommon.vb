#Region "using"
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
#End Region

Namespace V23toV41.Common
Public Class CCommon

    ''' <summary>
    ''' EditFlag変換
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag

        ' There is no Case Else. A flag not listed falls off the end of the function and returns
        ' the zero value of the V41 enum rather than raising an error.
        Select Case objEditFlag
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.CREATECOMMAND
                Return v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.CREATECOMMAND
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NOOPERATION
                Return v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NOOPERATION
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.CSV_IMPORT_ADD
                Return v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.CSV_IMPORT_ADD
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.CSV_IMPORT_OVER_WRITE_NOT_PASSWORD_SET
                Return v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.CSV_IMPORT_OVER_WRITE_NOT_PASSWORD_SET
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.CSV_IMPORT_OVER_WRITE_PASSWORD_SET
                Return v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.CSV_IMPORT_OVER_WRITE_PASSWORD_SET
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.DEVICE_EXCHANGE_ADD
                Return v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.DEVICE_EXCHANGE_ADD
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.DEVICE_EXCHANGE_OVER_WRITE
                Return v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.DEVICE_EXCHANGE_OVER_WRITE
        End Select

    End Function

    ''' <summary>
    ''' String型⇒Boolean型に変換する
    ''' </summary>
    ''' <param name="strParam"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        ' In Visual Basic, Nothing compares equal to "", so both Nothing and an empty string give
        ' False.
        If strParam = "" Then
            Return False
        Else
            ' Relies on implicit String to Boolean conversion. "True" or "false" in any case and
            ' numeric text are accepted: "0" gives False, and "1" or "-1" give True. Any other
            ' text throws InvalidCastException.
            Return strParam
        End If

    End Function

End Class
End Namespace
