#Region "インポート"
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
#End Region

Namespace V67toV322.Common
    Public Class CCommon



#Region "編集フラグを取得"
        ''' -----------------------------------------------------------------------------
        ''' <param name="objEditFlag">編集フラグ</param>
        ''' <returns>変換後の編集フラグ</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV67.Device.Common.CEnumDefine.EEditFlag) As DataObjectV322.Device.Common.CEnumDefine.EEditFlag
            ' Maps each V67 edit flag to the V322 member of the same name. A value not listed
            ' falls out of the Select, and the function then returns the enum's zero value, not
            ' unknown.
            Select Case objEditFlag

                ' Unqualified CEnumDefine is the V67 enum, through the Imports at the top. V322
                ' names are always written in full.
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select


        End Function
#End Region

    End Class
End Namespace
