' Holds shared helpers for the V40-to-V34 converters: one maps edit-flag enum values between the
' two versions, and one turns flag text read from XML into a Boolean.
Namespace V40toV34.Common

    Public Class CCommon

#Region "Public Function"
        ''' <summary>
        ''' Maps each of the seven V40 edit flags to the V34 member of the same name. A V40 value
        ''' that matches no case leaves flag at its default (zero) enum value, and that value is
        ''' what is returned.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As DataObjectV34.Device.Common.CEnumDefine.EEditFlag
            Dim flag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag
            Select Case (objEditFlag)
                Case (DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified)
                    flag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                Case (DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered)
                    flag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                Case (DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended)
                    flag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                Case (DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted)
                    flag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    flag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                    flag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    flag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return flag
        End Function
        ''' <summary>
        ''' XMLファイル読込時の変換（Convert)
        ''' </summary>
        ''' <returns>変換</returns>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' VB treats Nothing as equal to "" in this comparison, so both a missing and an empty
            ' value return False.
            If strParam = "" Then
                '2.3からの項目の場合、データがない場合があるため、"False"に設定
                Return False
            Else
                ' The conversion accepts "True" and "False" in any letter case, and also numeric
                ' text, where zero gives False and any other number gives True (for example "0"
                ' gives False and "2" gives True). Any other text throws InvalidCastException.
                Return CType(strParam, Boolean)
            End If

        End Function
#End Region

    End Class

End Namespace
