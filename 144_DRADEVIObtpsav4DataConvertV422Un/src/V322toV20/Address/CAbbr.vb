Option Explicit On
Option Strict On

Imports PS3 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports PS2 = DRADEVIO.bt.psa.v2.DataObject
Imports Conv322 = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV20.Address


Namespace V322toV20.Address

    Public Class CAbbr
        ''' <summary>
        ''' CAbbrEの変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function CreateCollection(ByVal sourceList As PS3.Device.Address.CAbbrCollection) As _
                                                    PS2.Device.Address.CAbbrCollection
            Dim destList As PS2.Device.Address.CAbbrCollection

            destList = Conv322.CAbbr.CreateCollection(sourceList)

            Return destList

        End Function

        ''' <summary>
        ''' destList is ByRef, so a collection assigned by the delegate replaces the caller's
        ''' variable. The returned Integer is passed back untouched.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As PS3.Device.Address.CAbbrCollection, _
                                                  ByRef destList As PS2.Device.Address.CAbbrCollection, _
                                                  ByVal intStartIndex As Integer) As Integer
            Dim intIndex As Integer

            intIndex = Conv322.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

            Return intIndex

        End Function

        ''' <summary>
        ''' dest is ByRef as well, so the caller sees any replacement object the delegate assigns.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As PS3.Device.Address.CAbbr, _
                                           ByRef dest As PS2.Device.Address.CAbbr) As PS2.Device.Address.CAbbr

            Return Conv322.CAbbr.ConvertItem(source, dest)

        End Function

    End Class

End Namespace
