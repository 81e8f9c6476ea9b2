' Converts address abbreviation data from V23 to V34 data objects, using V30 as an intermediate.
' Each method calls the V23-to-V30 CAbbr converter and passes its V30 result to the V30-to-V34
' CAbbr converter. Every call spells out the full namespace path because this class and both stage
' converters share the name CAbbr.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV34.Address


Namespace V23toV34.Address
	Public Class CAbbr


		''' <summary>
		''' Create abbr collection.
		''' </summary>
		''' <param name="sourceList">Source list. [Collection]</param>
		''' <returns>Object [CAbbrCollection].</returns>
		''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection) As DataObjectV34.Device.Address.CAbbrCollection

            ' The inner call runs first and yields a V30 collection that is never stored; it goes
            ' straight into the V30-to-V34 CreateCollection.
            Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV34.Address.CAbbr.CreateCollection( _
                        DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))

        End Function

        ''' <summary>
        ''' Move abbr collection.
        ''' </summary>
        ''' <param name="sourceList">Source list. [Collection]</param>
        ''' <param name="destList">Destination List. [Collection].</param>
        ''' <param name="intStartIndex">Start index of destination list.</param>
        ''' <returns>Next index.</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As DataObjectV34.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            Dim objTmp30List As DataObjectV30.Device.Address.CAbbrCollection
            Dim ret As Integer

            ' The whole source is turned into V30 before anything is handed to the second stage.
            ' Because destList is ByRef, that stage may replace the caller's collection reference.
            objTmp30List = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
            ret = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV34.Address.CAbbr.MoveCollection(objTmp30List, destList, intStartIndex)

            Return ret

        End Function

        ''' <summary>
        ''' The first stage gets a Nothing V30 destination, and the caller's ByRef dest goes only to
        ''' the second stage, whose result is returned.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV23.Device.Address.CAbbr, ByRef dest As DataObjectV34.Device.Address.CAbbr) As DataObjectV34.Device.Address.CAbbr

            Dim tmp23 As DataObjectV23.Device.Address.CAbbr = source
            Dim ret34 As DataObjectV34.Device.Address.CAbbr
            Dim obj30 As DataObjectV30.Device.Address.CAbbr
            Dim objTmp30 As DataObjectV30.Device.Address.CAbbr = Nothing

            obj30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(tmp23, objTmp30)
            ret34 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV34.Address.CAbbr.ConvertItem(obj30, dest)

            Return ret34
        End Function

    End Class

End Namespace
