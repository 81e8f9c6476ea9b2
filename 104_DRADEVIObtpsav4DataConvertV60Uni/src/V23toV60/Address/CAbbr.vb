' Converts address abbreviation entries from the v2.3 model to the v6.0 model. Each input passes
' through the V23toV30 CAbbr converter, and the v3.0 result is handed to the V30toV60 CAbbr
' converter. Collections and single entries follow the same two hops, and nothing is kept between
' calls.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V30toV60.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV60
Imports V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Imports V60 = DRADEVIO.bt.psa.v4.DataObjectV60
Namespace V23toV60.Address


    Public Class CAbbr

#Region "Move Function"

        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As DataObjectV60.Device.Address.CAbbrCollection
            Dim v30AbbrList As v3.DataObjectV30.Device.Address.CAbbrCollection = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
            Return V30toV60.Address.CAbbr.CreateCollection(v30AbbrList)
        End Function

        ''' <summary>
        ''' Converts the whole source list to v3.0, then returns the V30toV60 MoveCollection result
        ''' unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                              ByRef destList As V60.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim v30AbbList As v3.DataObjectV30.Device.Address.CAbbrCollection = V23toV30.Address.CAbbr.CreateCollection(sourceList)
            Return V30toV60.Address.CAbbr.MoveCollection(v30AbbList, destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As V60.Device.Address.CAbbr) As V60.Device.Address.CAbbr
            Dim v23AbbrSetting As v2.DataObjectV23.Device.Address.CAbbr
            Dim v30AbbrSetting As v3.DataObjectV30.Device.Address.CAbbr
            Dim v30AbbrDest As v3.DataObjectV30.Device.Address.CAbbr = Nothing

            v23AbbrSetting = source
            ' The v3.0 stage starts with a Nothing destination; only the v6.0 stage receives the
            ' caller's dest.
            v30AbbrSetting = V23toV30.Address.CAbbr.ConvertItem(v23AbbrSetting, v30AbbrDest)
            Return V30toV60.Address.CAbbr.ConvertItem(v30AbbrSetting, dest)
        End Function


#End Region

    End Class

End Namespace
