Option Strict On
Option Explicit On
Option Compare Binary
Option Infer Off

Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataObjectV63

Namespace V23toV63.Common
    Public Class CCommon

        ''=============================================================================
        ''/**
        '' * @brief   データ編集状態フラグを返す
        '' * @param   [in]データ編集状態フラグ
        '' * @return  データ編集状態フラグ
        '' */
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As V4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag
            ' Members are matched by name, so the two enums may use different numeric values for
            ' the same flag.
            Select Case objEditFlag
                Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NEW
                    Return V4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NEW

                Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.DEFAULT
                    Return V4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.DEFAULT

                Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.UPDATE
                    Return V4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.UPDATE

                Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.DELETE
                    Return V4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.DELETE

                Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.TRANSPORT
                    Return V4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.TRANSPORT

                Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.INHERIT
                    Return V4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.INHERIT

                Case V2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.PRE_DELETE
                    Return V4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.PRE_DELETE
            End Select
            ' Any value not listed above yields Nothing, which for an enum is the value 0, not an
            ' error.
            Return Nothing
        End Function

        ''' <summary>
        ''' An empty string or Nothing gives False, because VB treats Nothing as equal to "".
        ''' Anything else follows VB's string-to-Boolean rules: "True" and "1" give True, "0" gives
        ''' False, and "abc" throws InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            End If
            Return CType(strParam, Boolean)
        End Function
    End Class
End Namespace
