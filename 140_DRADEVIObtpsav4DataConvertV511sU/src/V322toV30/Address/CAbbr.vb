Option Strict On
Option Explicit On
Option Infer Off
Imports System.Xml.Serialization

Imports POLV4 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports POLV3 = DRADEVIO.bt.psa.v3.DataObjectV30


Namespace V322toV30.Address
    ''' <summary>
    '''         Class for converting CAbbr data
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' Confirm there is existing collection object or not.
        '''   If not, create new one then return its
        ''' Convert data collection to other version
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks>None</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As POLV4.Device.Address.CAbbrCollection) As POLV3.Device.Address.CAbbrCollection
            ' Every member of this class hands its arguments unchanged to the same-named member of
            ' the DataConvertV322 V322toV30 Address CAbbr. How null or empty input is handled, and
            ' what the output looks like, is decided there.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV30.Address.CAbbr.CreateCollection(sourceList)
        End Function


        ''' <summary>
        ''' Move collection data to exist collection object
        ''' </summary>
        ''' <param name="sourceList">source collection object</param>
        ''' <param name="destList">target collection object</param>
        ''' <param name="intStartIndex">start index in target collection for editing</param>
        ''' <returns>Convert status. 0 = Success, else = Error</returns>
        ''' <remarks>None</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As POLV4.Device.Address.CAbbrCollection, _
                                                ByRef destList As POLV3.Device.Address.CAbbrCollection, _
                                                ByVal intStartIndex As Integer _
                                                ) As Integer
            ' This wrapper does not range-check intStartIndex. It also never turns a non-zero
            ' status into an exception, so callers must test the returned value.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function


        ''' <summary>
        ''' Convert a CAbbr variable from one to other
        ''' </summary>
        ''' <param name="source">source CAbbr object</param>
        ''' <param name="dest">target CAbbr object</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As POLV4.Device.Address.CAbbr, ByRef dest As POLV3.Device.Address.CAbbr) As POLV3.Device.Address.CAbbr
            ' dest is forwarded as given. Take the converted item from the return value.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV30.Address.CAbbr.ConvertItem(source, dest)
        End Function


        ''' <summary>
        ''' This overload takes a whole collection and the one below takes a single item. Each
        ''' forwards to the matching Convert overload in DataConvertV322.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As POLV4.Device.Address.CAbbrCollection) As POLV3.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV30.Address.CAbbr.Convert(sourceList)
        End Function

        Public Shared Function Convert(ByVal source As POLV4.Device.Address.CAbbr) As POLV3.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV30.Address.CAbbr.Convert(source)
        End Function


    End Class
End Namespace
' CAbbr
