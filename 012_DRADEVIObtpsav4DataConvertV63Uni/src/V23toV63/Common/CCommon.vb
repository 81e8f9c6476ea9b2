' Maps V2.3 edit-state flags to their V6.3 counterparts and turns text into Boolean values.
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
            ' Each of the seven listed flags maps to the V6.3 flag of the same name, for example
            ' Appended to Appended; any other value falls through the Select.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return V4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return V4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate






            End Select
            ' Returning Nothing from a function typed as an enum yields that enum's zero value, so
            ' an unmatched flag comes back as 0 rather than raising an error.
            Return Nothing
        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string compares equal to an empty string, so both Nothing
            ' and empty text return False.
            If strParam = "" Then
                Return False
            End If
            ' CType accepts True or False in any letter case, and numeric text where zero gives
            ' False and any other number gives True, so 2 gives True. Other text, such as yes,
            ' throws InvalidCastException.
            Return CType(strParam, Boolean)
        End Function
    End Class
End Namespace
