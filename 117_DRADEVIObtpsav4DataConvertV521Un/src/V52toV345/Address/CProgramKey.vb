Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DeviceAddress = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address

Namespace V52toV345.Address
    ''' <summary>
    ''' This class have a function Convert (from MFP52 to MFP-)  
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey

        ''' <summary>
        ''' This function convert a ProgramKeyCollection from MFP52 -> MFP-
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As CProgramKeyCollection) As CProgramKeyCollection
            ' Every program key is converted in source order, and an empty source gives an empty
            ' collection.
            Dim destList As New CProgramKeyCollection

            For Each value As DeviceAddress.CProgramKey In sourceList
                destList.Add(Convert(value))
            Next value

            Return destList
        End Function

        ''' <summary>
        ''' This function convert a Program Key from MFP52 -> MFP-
        ''' </summary>
        ''' <param name="source"></param>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DeviceAddress.CProgramKey) As DeviceAddress.CProgramKey
            Dim dest As Object
            Dim programKey As New DeviceAddress.CProgramKey

            programKey.SetDefault(True)

            ' dest and programKey refer to the same new object, so values the transfer writes into
            ' it show on programKey.
            dest = programKey
            CTransferByReflection.Transfer(source, dest)
            ' This is set after the transfer so the mapped flag replaces any EditFlag value copied
            ' from source.
            programKey.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return programKey
        End Function

    End Class
End Namespace
