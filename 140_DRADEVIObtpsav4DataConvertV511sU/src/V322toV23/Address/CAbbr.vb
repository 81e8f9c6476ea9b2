Option Strict Off
Option Explicit On
Option Infer Off
Imports System.Xml.Serialization

Imports POLV4 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports POLV2 = DRADEVIO.bt.psa.v2.DataObjectV23


Namespace V322toV23.Address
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
        Public Shared Function CreateCollection(ByVal sourceList As POLV4.Device.Address.CAbbrCollection) _
                                                As POLV2.Device.Address.CAbbrCollection
            ' This is forwarded unchanged to the DataConvertV322 V322toV23 Address CAbbr. The
            ' result for an empty or null sourceList comes from there.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV23.Address.CAbbr.CreateCollection(sourceList)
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
                                              ByRef destList As POLV2.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) _
                                              As Integer
            ' intStartIndex is passed on without any range check. A non-zero status is returned
            ' rather than thrown, so the caller must test it.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV23.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Convert a CAbbr variable from one to other
        ''' </summary>
        ''' <param name="source">source CAbbr object</param>
        ''' <param name="dest">target CAbbr object</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As POLV4.Device.Address.CAbbr, _
                                                ByRef dest As POLV2.Device.Address.CAbbr) _
                                                As POLV2.Device.Address.CAbbr
            ' dest is handed straight on. Read the converted item from the return value rather
            ' than assuming dest was filled in place.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV23.Address.CAbbr.ConvertItem(source, dest)
        End Function


    End Class
End Namespace
' CAbbr
