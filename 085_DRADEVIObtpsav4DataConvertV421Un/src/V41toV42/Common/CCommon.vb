Namespace V41toV42.Common
    ''' <summary>
    ''' Maps values of the V41 edit-flag enum onto the V42 enum, member by member with matching
    ''' names.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Each listed V41 member returns the V42 member of the same name. Any other value falls
        ''' out of the Select with no Return, so the function gives the V42 enum's default (zero)
        ''' value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NONE
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NONE

                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.SYSTEM
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.SYSTEM

                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.EDIT
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.EDIT

                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.CATALOG
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.CATALOG

                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.USER
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.USER

                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.LAN_FOLDER
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.LAN_FOLDER

                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Web_FOLDER
                    Return DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Web_FOLDER

            End Select
        End Function
    End Class
End Namespace
