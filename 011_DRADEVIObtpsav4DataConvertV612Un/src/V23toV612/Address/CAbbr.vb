' Converts address-book abbreviation entries from the V23 model to the V612 model in two hops,
' V23→V30 then V30→V612, each delegated to that step's CAbbr converter. Collections are fully
' converted to V30 before the V612 step. Single items go through with Nothing as the V30
' destination, and the caller's dest is used only at the V612 step.
Option Strict On
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.PluginInterface

Namespace V23toV612.Address

    Public Class CAbbr

        Public Shared Function CreateCollection _
                        (ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As v4.DataObjectV612.Device.Address.CAbbrCollection

            'V23→V30
            Dim oV30CAbbrCollection As v3.DataObjectV30.Device.Address.CAbbrCollection
            oV30CAbbrCollection = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)

            'V30→V612
            CreateCollection = v4.DataConvertV612.UnityToUnity.V30toV612.Address.CAbbr.CreateCollection(oV30CAbbrCollection)

        End Function

        ''' <summary>
        ''' The first hop builds a whole V30 collection and never sees destList or intStartIndex.
        ''' The Integer returned by the V30→V612 move is passed back unchanged.
        ''' </summary>
        Public Shared Function MoveCollection _
                        (ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection _
                        , ByRef destList As DataObjectV612.Device.Address.CAbbrCollection _
                        , ByVal intStartIndex As Integer) As Integer

            'V23→V30
            Dim oV30CAbbrCollection As v3.DataObjectV30.Device.Address.CAbbrCollection
            oV30CAbbrCollection = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)

            'V30→V612
            MoveCollection _
           = v4.DataConvertV612.UnityToUnity.V30toV612.Address.CAbbr.MoveCollection(oV30CAbbrCollection, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' dest is ByRef and handed only to the V30→V612 step; the result comes from that step's
        ''' return value.
        ''' </summary>
        Public Shared Function ConvertItem _
                        (ByVal source As v2.DataObjectV23.Device.Address.CAbbr _
                        , ByRef dest As v4.DataObjectV612.Device.Address.CAbbr) As v4.DataObjectV612.Device.Address.CAbbr

            'V23→V30
            Dim oV30CAbbr As v3.DataObjectV30.Device.Address.CAbbr
            oV30CAbbr = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing)

            'V30→V612
            ConvertItem _
           = v4.DataConvertV612.UnityToUnity.V30toV612.Address.CAbbr.ConvertItem(oV30CAbbr, dest)

        End Function

    End Class
End Namespace
