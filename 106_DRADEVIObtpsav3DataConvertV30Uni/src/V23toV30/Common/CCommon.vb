' Holds shared helpers for the model conversion: one maps the edit-state enum from the older model
' to the newer one, and the other turns a possibly empty string into a Boolean.
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObjectV23  'DataObjectV2 is V20 Set Name
Imports DataObjectV23 = DRADEVIO.bt.psa.v3.DataObjectV30  'V20 = V23 data

Namespace V23toV30.Common
    Public Class CCommon
        ''' <summary>
        ''' 編集フラグ
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV20.Device.Common.CEnumDefine.EEditFlag) As DataObjectV23.Device.Common.CEnumDefine.EEditFlag

            Dim objEnumString As DataObjectV23.Device.Common.CEnumDefine.EEditFlag


            ' Each source member maps to the newer member of the same name, so a member added to
            ' either enum needs its own Case here; a value matching no Case returns the unassigned
            ' default of the V30 enum.
            Select Case objEditFlag
                Case DataObjectV20.Device.Common.CEnumDefine.EEditFlag.Appended
                    objEnumString = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV20.Device.Common.CEnumDefine.EEditFlag.Registered
                    objEnumString = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV20.Device.Common.CEnumDefine.EEditFlag.Modified
                    objEnumString = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV20.Device.Common.CEnumDefine.EEditFlag.Deleted
                    objEnumString = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV20.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    objEnumString = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV20.Device.Common.CEnumDefine.EEditFlag.OnError
                    objEnumString = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV20.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    objEnumString = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return objEnumString

        End Function

        ''' <summary>
        ''' 値を確認して、空の場合はFALSEを返す
        '''    値がある場合はその値をBooleanに変換して返す
        ''' </summary>
        ''' <param name="strParam">変換する値</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string compares equal to "", so both Nothing and empty
            ' text give False.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts text such as "True", "false" or numeric strings, where "0" gives
                ' False and any other number gives True; text it cannot convert throws
                ' InvalidCastException.
                Return CBool(strParam)
            End If
        End Function


    End Class
End Namespace
