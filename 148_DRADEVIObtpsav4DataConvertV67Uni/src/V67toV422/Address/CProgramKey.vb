Imports _myNs = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV422.Address

Namespace V67toV422.Address
    ''' <summary>
    ''' Convert object from CProgramKey (version 69) to CProgramKey
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey
        '
        ' FUNCTION	:	Create a collection of CProgramKey
        '				Converting properties of CProgramKey (version 69) to CProgramKey
        '
        ' PARAM	LIST:		
        '				sourceList				-	(input) source of collection (version 69)			
        '	
        ' RETURN VALUE:	
        '						destList				-   Target of collection (version 422)
        Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV67.Device.Address.CProgramKeyCollection) As DataObjectV422.Device.Address.CProgramKeyCollection
            ' Converts every entry in source order, so the result has the same count as the
            ' source.
            Dim destList As New DataObjectV422.Device.Address.CProgramKeyCollection()
            For Each source As DataObjectV67.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function
        '
        ' FUNCTION	:	Create a CProgramKey
        '				Converting properties of CProgramKey (version 69) to CProgramKey
        '
        ' PARAM	LIST:		
        '				source				-	(input) Source (version 69)			
        '
        ' RETURN VALUE:	
        '				dest				-   Target (version 422)
        Public Overloads Shared Function Convert(ByVal source As DataObjectV67.Device.Address.CProgramKey) As DataObjectV422.Device.Address.CProgramKey
            ' Every property relies on the reflection transfer. Defaults applied first remain
            ' wherever the transfer writes nothing, and the edit flag is mapped afterwards so its
            ' value is the one kept.
            Dim dest As New DataObjectV422.Device.Address.CProgramKey()
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function


    End Class
End Namespace
