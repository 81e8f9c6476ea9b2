' Converts abbreviated-dial address entries from the V53 object model to V30, using two separate
' approaches. CreateCollection, MoveCollection and ConvertItem go through V31, chaining the
' V53-to-V31 converter and then the V31-to-V30 converter. The Convert overloads map V53 straight
' to V30 by copying properties with reflection and then remapping the edit flag. The two
' approaches can give different results for the same input.
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V53toV31.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V31toV30.Address
Imports PV2 = DRADEVIO.bt.psa.v2
Imports PV3 = DRADEVIO.bt.psa.v3
Imports PV4 = DRADEVIO.bt.psa.v4

Namespace V53toV30.Address
    ''' <summary>
    ''' Summary description for CAbbr.
    ''' </summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As PV4.DataObjectV53.Device.Address.CAbbrCollection) As PV3.DataObjectV30.Device.Address.CAbbrCollection
            ' The intermediate collection is typed V31 despite its name, since this path goes
            ' through V31 before reaching V30.
            Dim pv3Src As PV3.DataObjectV31.Device.Address.CAbbrCollection = V53toV31.Address.CAbbr.CreateCollection(sourceList)
            Return V31toV30.Address.CAbbr.CreateCollection(pv3Src)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As PV4.DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As PV3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source is converted to a V31 collection first; intStartIndex applies only
            ' when the V31 items are moved into destList.
            Dim pv3Src As PV3.DataObjectV31.Device.Address.CAbbrCollection = V53toV31.Address.CAbbr.CreateCollection(sourceList)
            Return V31toV30.Address.CAbbr.MoveCollection(pv3Src, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As PV4.DataObjectV53.Device.Address.CAbbr, ByRef dest As PV3.DataObjectV30.Device.Address.CAbbr) As PV3.DataObjectV30.Device.Address.CAbbr
            Dim pv3Src As PV3.DataObjectV31.Device.Address.CAbbr = V53toV31.Address.CAbbr.ConvertItem(source, Nothing)
            Return V31toV30.Address.CAbbr.ConvertItem(pv3Src, dest)
        End Function

        ''' <summary>
        ''' Each element goes through the single-item Convert below, in source order, so the new
        ''' list has one entry per source entry.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As PV4.DataObjectV53.Device.Address.CAbbrCollection) As PV3.DataObjectV30.Device.Address.CAbbrCollection
            Dim newList As New PV3.DataObjectV30.Device.Address.CAbbrCollection
            For Each oldItem As PV4.DataObjectV53.Device.Address.CAbbr In sourceList
                newList.Add(Convert(oldItem))
            Next
            Return newList
        End Function

        Public Shared Function Convert(ByVal source As PV4.DataObjectV53.Device.Address.CAbbr) As PV3.DataObjectV30.Device.Address.CAbbr
            Dim destObj As Object
            Dim dest As New PV3.DataObjectV30.Device.Address.CAbbr
            ' Defaults are set before the reflection copy, so any property Transfer does not fill
            ' keeps its default value.
            dest.SetDefault(True)
            ' Transfer is given an Object-typed reference to the same new instance.
            destObj = dest
            CTransferByReflection.Transfer(source, destObj)
            ' This runs after Transfer, so the edit flag mapped by CCommon.GetEditFlag replaces
            ' any value the reflection copy wrote.
            dest.EditFlag = V53toV30.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
