Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common

Namespace V421toV42.Common

    Public Class CCommon

#Region "削除フラグ"
        ''' <summary>
        ''' Maps each V421 edit flag to the V42 member of the same name. A value that matches no
        ''' Case falls through to the end of the function, which returns the enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DataObjectV42.Device.Common.CEnumDefine.EEditFlag

            Select Case (objEditFlag)

                Case CEnumDefine.EEditFlag.Add
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Add

                Case CEnumDefine.EEditFlag.Delete
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Delete

                Case CEnumDefine.EEditFlag.EditAuth
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.EditAuth

                Case CEnumDefine.EEditFlag.EditDevice
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.EditDevice

                Case CEnumDefine.EEditFlag.EditIccard
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.EditIccard

                Case CEnumDefine.EEditFlag.EditScan
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.EditScan

                Case CEnumDefine.EEditFlag.None
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.None

            End Select

        End Function
#End Region


    End Class
End Namespace
