' Converts v2.0 address-book abbreviation data to v3.0 in two stages. Each call first runs the
' v2.0-to-v2.3 converter, then passes the v2.3 result to this library's V23toV30 converter. A
' change in either stage therefore shows up here.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address

Namespace V20toV30.Address

    Public Class CAbbr

        ''' <summary>
        ''' アドレス帳短縮コレクション
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As CAbbrCollection

            Dim oV23ResultSource As CAbbrCollection = Nothing
            ' The v2.0 collection is converted to a v2.3 collection first, and only that
            ' collection is passed on. The returned collection is whatever the V23toV30 stage
            ' builds.
            oV23ResultSource = DataConvertV612.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))

            Return oV23ResultSource
        End Function
        ''' <summary>
        ''' destList is filled by the V23toV30 MoveCollection starting at intStartIndex, and that
        ''' call's Integer result is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim oV23Source As bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
            Return DataConvertV612.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(oV23Source, destList, intStartIndex)
        End Function
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

            Dim oV23ResultSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = Nothing
            ' The v2.3 item starts as Nothing, so its content comes from the first stage's return
            ' value. dest is then passed to the second stage.
            oV23ResultSource = bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, oV23ResultSource)
            Return DataConvertV612.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(oV23ResultSource, dest)

        End Function

    End Class

End Namespace
