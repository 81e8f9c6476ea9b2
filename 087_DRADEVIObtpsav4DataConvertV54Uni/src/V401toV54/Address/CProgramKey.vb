Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address

Namespace V401toV54.Address
    ''' <summary>
    ''' Class for conversion of ProgramKey collection and ProgramKey list.
    ''' </summary>
    ''' <remarks>None</remarks>
    Public Class CProgramKey

        ''' <summary>
        ''' Convert collection.
        ''' </summary>
        ''' <param name="sourceList">Source date - CProgramKeyCollection</param>
        ''' <returns>Destination date - CProgramKeyCollection</returns>
        ''' <remarks>None</remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CProgramKeyCollection

            ' Every entry is kept in source order, with no filtering, so the output count equals
            ' the source count.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CProgramKeyCollection

            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CProgramKey In sourceList
                dest.Add(Convert(sourceItem))
            Next
            Return dest

        End Function

        ''' <summary>
        '''  Convert ProgramKey.
        ''' </summary>
        ''' <param name="source">Source date - CProgramKey</param>
        ''' <returns>Destination date - CProgramKey</returns>
        ''' <remarks>None</remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CProgramKey
            ' SetDefault runs before the reflection copy, so properties that Transfer does not
            ' fill keep their defaults.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CProgramKey()

            'Set the default value
            dest.SetDefault(True)

            'Save the setting data.
            Dim objDest As [Object] = dest

            ' EditFlag is set after Transfer, so the value mapped by GetEditFlag replaces anything
            ' Transfer copied into it.
            CTransferByReflection.Transfer(source, objDest)
            'Set EditFlag
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class

End Namespace
