' Converts CProgramKey entries from DataObjectV50 to DataObjectV422, either singly or as a whole
' collection, with nothing filtered out. Each entry starts from SetDefault(True) and is filled by
' CTransferByReflection.Transfer. Its EditFlag is mapped through Common.CCommon.GetEditFlag last.
Namespace V50toV422.Address
    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As DataObjectV50.Device.Address.CProgramKeyCollection) As DataObjectV422.Device.Address.CProgramKeyCollection

            Dim returnList As New DataObjectV422.Device.Address.CProgramKeyCollection
            For Each source As DataObjectV50.Device.Address.CProgramKey In sourceList
                returnList.Add(Convert(source))
            Next
            Return returnList

        End Function

        '   Function Name   : Convert
        '   Create Date     : 2009/10/20
        '   Function        : DataObjectV50„ÅÆProgramKey„ÇíDataObjectV422„ÅÆProgramKey„Å´Â§âÊèõ„Åô„Çã„ÄÇ
        '   Return Value    : DataObjectV422.Device.Address.CProgramKey
        '   Argument        : source    ÂºïÊï∞  DataObjectV50.Device.Address.CProgramKey
        Public Shared Function Convert(ByVal source As DataObjectV50.Device.Address.CProgramKey) As DataObjectV422.Device.Address.CProgramKey

            Dim dest As New DataObjectV422.Device.Address.CProgramKey

            ' Defaults come first so that they never reset values written by the transfer.
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))

            ' This is assigned after the transfer so that the mapped flag is the final value.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)


            Return dest


        End Function
    End Class
End Namespace
