' Holds shared helpers for the V30-to-V53 converters. One maps edit-state enum values between the
' two models, and the other turns the string flags of the V30 model into the Booleans of the V53
' model.
Imports DRADEVIO.bt.psa.v3
Namespace V30toV53.Common
    Public Class CCommon
        ''' <summary>
        ''' 編集区分を作成
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Starts at the enum's zero value, which is what is returned for any input that no
            ' Case below matches.
            Dim enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return enmEditFlag
        End Function

        ''' <summary>
        ''' 文字を論理値に変更
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' An empty string gives False, and so does Nothing, which VB compares equal to an
            ' empty string, so missing settings read as off.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts True or False in any letter case and numeric text, where 0 gives
                ' False and any other number gives True. Other text throws an
                ' InvalidCastException.
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
