' Converts V521 CProgramKey entries to V612. Each new object is defaulted with SetDefault(True),
' passed to CTransferByReflection.Transfer, and then given the mapped edit flag.
Namespace V521toV612.Address

    Public Class CProgramKey

        ''' <summary>
        ''' convert data
        ''' </summary>
        ''' <param name="sourceList">source data</param>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV521.Device.Address.CProgramKeyCollection) As DataObjectV612.Device.Address.CProgramKeyCollection
            ' Converts every entry in source order, with no filtering.
            Dim rtnValue As New DataObjectV612.Device.Address.CProgramKeyCollection
            For Each abbr As DataObjectV521.Device.Address.CProgramKey In sourceList
                rtnValue.Add(Convert(abbr))
            Next
            Return rtnValue
        End Function

        ''' <summary>
        ''' convert data
        ''' </summary>
        ''' <param name="source">source data</param>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV521.Device.Address.CProgramKey) As DataObjectV612.Device.Address.CProgramKey
            Dim transferTarget As Object
            Dim rtnValue As New DataObjectV612.Device.Address.CProgramKey
            rtnValue.SetDefault(True)

            transferTarget = rtnValue
            ' rtnValue, not transferTarget, is what is returned, so only changes Transfer makes to
            ' that object reach the caller.
            CTransferByReflection.Transfer(source, transferTarget)

            ' Set after Transfer, so the mapped flag overrides whatever Transfer wrote.
            rtnValue.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return rtnValue
        End Function

    End Class
End Namespace
