Namespace V422toV611.Address
    '/*++
    '
    ' Description:
    '   This module provides all the utility functions related with Address Book conversion
    '
    '--*/
    Public Class CProgramKey
        '/*++
        ' * Name: Convert
        ' *
        ' * Description
        ' *	convert V422 CProgramKeyCollection data to V611 CProgramKeyCollection data
        ' *
        ' * Arguments:
        ' *     sourceList : V422 CProgramKeyCollection
        ' *
        ' * Return Value:
        ' *	set V611 CProgramKeyCollection data to Return.
        ' *--*/
        Public Shared Function Convert(ByVal sourceList As DataObjectV422.Device.Address.CProgramKeyCollection) _
             As DataObjectV611.Device.Address.CProgramKeyCollection
            Dim dest As New DataObjectV611.Device.Address.CProgramKeyCollection
            For Each soPK As DataObjectV422.Device.Address.CProgramKey In sourceList
                ' Every key is converted, in source order. An empty source gives an empty
                ' collection.
                dest.Add(Convert(soPK))
            Next
            Return dest
        End Function
        '/*++
        ' * Name: Convert
        ' *
        ' * Description
        ' *	convert V422 CProgramKey data to V611 CProgramKey data
        ' *
        ' * Arguments:
        ' *     source : V422 CProgramKey
        ' *
        ' * Return Value:
        ' *	set V611 CProgramKey data to Return.
        ' *--*/
        Public Shared Function Convert(ByVal source As DataObjectV422.Device.Address.CProgramKey) _
                            As DataObjectV611.Device.Address.CProgramKey
            Dim dest As New DataObjectV611.Device.Address.CProgramKey
            ' Same order as address entries: defaults, then the reflection copy, then the mapped
            ' EditFlag, so the flag is not left to the reflection copy.
            dest.SetDefault(True)
            Dim destWk As Object = dest
            CTransferByReflection.Transfer(source, destWk)
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
