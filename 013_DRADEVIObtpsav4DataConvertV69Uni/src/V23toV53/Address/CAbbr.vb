' Converts V23 abbreviation data to V53 by chaining two converters. Each method first turns the v2
' object into its v3 form with the V23toV30 converter. It then passes that result to the V30toV53
' converter in v4.DataConvertV69 and returns what it produces. The v3 object is never exposed to
' the caller.
Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V23toV53.Address

    ''' <summary>
    ''' Conver abbr
    ''' </summary>
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As v4.DataObjectV53.Device.Address.CAbbrCollection
            Return v4.DataConvertV69.UnityToUnity.V30toV53.Address.CAbbr.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))
        End Function
        ''' <summary>
        ''' The whole v2 list is converted with the v3 CreateCollection, not MoveCollection, so
        ''' destList and intStartIndex affect only the v3-to-v4 step, whose Integer is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As v4.DataObjectV53.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim v30List As v3.DataObjectV30.Device.Address.CAbbrCollection = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
            Return v4.DataConvertV69.UnityToUnity.V30toV53.Address.CAbbr.MoveCollection(v30List, destList, intStartIndex)
        End Function
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As v4.DataObjectV53.Device.Address.CAbbr) As v4.DataObjectV53.Device.Address.CAbbr
            Dim v23Source As v2.DataObjectV23.Device.Address.CAbbr = source
            Dim v30Item As v3.DataObjectV30.Device.Address.CAbbr
            ' The v3 stage gets Nothing as its target, so the intermediate item comes only from
            ' its return value; the caller's dest reaches only the second stage.
            Dim v30Dest As v3.DataObjectV30.Device.Address.CAbbr = Nothing
            v30Item = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(v23Source, v30Dest)
            Return v4.DataConvertV69.UnityToUnity.V30toV53.Address.CAbbr.ConvertItem(v30Item, dest)
        End Function
    End Class

End Namespace
