' Converts program key entries from the V63 data objects into new V72 objects, and the list
' overload keeps every entry and its order. Each entry starts from SetDefault(True), has its data
' copied by CTransferByReflection.Transfer, and then gets its edit flag mapped through
' Common.CCommon.GetEditFlag.
Namespace V63toV72.Address
    Public Class CProgramKey
#Region "Public Methods"

        ''' <summary>
        ''' convert a list of ProgramKey
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV63.Device.Address.CProgramKeyCollection) As DataObjectV72.Device.Address.CProgramKeyCollection
            Dim destinationList As New DataObjectV72.Device.Address.CProgramKeyCollection()

            For Each source As DataObjectV63.Device.Address.CProgramKey In sourceList
                destinationList.Add(Convert(source))
            Next

            Return destinationList
        End Function

        ''' <summary>
        ''' Convert object ProgramKey.
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV63.Device.Address.CProgramKey) As DataObjectV72.Device.Address.CProgramKey
            Dim dest As New DataObjectV72.Device.Address.CProgramKey()
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            ' This is set after the transfer, so the mapped flag overrides any value the transfer
            ' wrote there.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

#End Region

    End Class
End Namespace
