#Region "インポート"
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common
#End Region

Namespace V63toV322.Common
    Public Class CCommon



#Region "編集フラグを取得"
        ''' -----------------------------------------------------------------------------
        ''' <param name="objEditFlag">編集フラグ</param>
        ''' <returns>変換後の編集フラグ</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV63.Device.Common.CEnumDefine.EEditFlag) As DataObjectV322.Device.Common.CEnumDefine.EEditFlag
            ' Maps each V63 edit flag to the V322 member of the same name. A value not listed
            ' falls out of the Select, and the function then returns the enum's zero value, not
            ' unknown.
            Select Case objEditFlag

                ' Unqualified CEnumDefine is the V63 enum, through the Imports at the top. V322
                ' names are always written in full.
                Case CEnumDefine.EEditFlag.all
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.all

                Case CEnumDefine.EEditFlag.none
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.none

                Case CEnumDefine.EEditFlag.partial
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.partial

                Case CEnumDefine.EEditFlag.not_set
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.not_set


                Case CEnumDefine.EEditFlag.not_support
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.not_support

                Case CEnumDefine.EEditFlag.not_available
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.not_available

                Case CEnumDefine.EEditFlag.unknown
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.unknown

            End Select


        End Function
#End Region

    End Class
End Namespace
