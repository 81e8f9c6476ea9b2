' Maps a V421 edit flag to the V42 edit flag of the same name, so the add, delete, modify and
' register state of each record survives the version conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common

Namespace V421toV42.Common

    Public Class CCommon

#Region "削除フラグ"
        ''' <summary>
        ''' Cases are tested in order and the first match returns. A value that matches no case
        ''' reaches the end of the function without a Return, so VB yields the enum's default value,
        ''' zero.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DataObjectV42.Device.Common.CEnumDefine.EEditFlag

            Select Case (objEditFlag)

                Case CEnumDefine.EEditFlag.Appended
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended

                Case CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted

                Case CEnumDefine.EEditFlag.Modified
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified

                Case CEnumDefine.EEditFlag.Modified
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified

                Case CEnumDefine.EEditFlag.Modified
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified

                Case CEnumDefine.EEditFlag.Modified
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified

                Case CEnumDefine.EEditFlag.Registered
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered

            End Select

        End Function
#End Region


    End Class
End Namespace
