' Maps a V60 edit flag to the V61 flag of the same name, covering Appended, Registered, Deleted
' and Modified.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common
Namespace V60toV61.Common
    Public Class CCommon

        ''' <summary>
        ''' V60 Edit区分をV61 Edit区分に変換する。
        ''' </summary>
        ''' <param name="objEditFlag">取得元</param>
        ''' <returns>取得後のEdit区分</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV60.Device.Common.CEnumDefine.EEditFlag) As DataObjectV61.Device.Common.CEnumDefine.EEditFlag
            ' A value that matches no Case drops out of the Select. The function then ends without
            ' a Return, so it gives back the default value of the V61 enum type.
            Select Case objEditFlag
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Function
    End Class
End Namespace
