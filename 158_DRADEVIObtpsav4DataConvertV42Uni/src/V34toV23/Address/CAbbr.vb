Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V34toV30
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV23

Namespace V34toV23.Address
    ''' <summary>
    ''' Targets V23, not V20. Address abbreviations run only the V34-&gt;V30 and V30-&gt;V23 steps.
    ''' </summary>
    Public Class CAbbr

#Region "CreateCollection"
        ''' <summary>
        ''' creates V34 CAbbrCollection to V23 CAbbrCollection
        ''' </summary>
        ''' <param name="sourceList">v34 collection source list</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection) _
                                        As DataObjectV23.Device.Address.CAbbrCollection
            ' Not initialised here. Both variables are assigned from return values before being
            ' read.
            Dim objV30 As DataObjectV30.Device.Address.CAbbrCollection
            Dim objV23 As DataObjectV23.Device.Address.CAbbrCollection

            '  convert from v34 -> v30 -> v23
            objV30 = V34toV30.Address.CAbbr.CreateCollection(sourceList)
            objV23 = V30toV23.Address.CAbbr.CreateCollection(objV30)
            Return objV23
        End Function
#End Region

#Region "MoveCollection"
        ''' <summary>
        ''' moves  V34 CAbbrCollection to V23 CAbbrCollection
        ''' </summary>
        ''' <param name="sourceList">v34 collection source list</param>
        ''' <param name="destList">v23 collection dest list</param>
        ''' <param name="intStartIndex">the start index of v23 collection</param>
        ''' <remarks></remarks>
        ''' <returns>the last index of collection</returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.Address.CAbbrCollection, ByRef destList As DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The V30 collection is built in full before destList is touched. Only the V30->V23
            ' step writes into destList, starting at intStartIndex.
            Dim objV30 As DataObjectV30.Device.Address.CAbbrCollection
            Dim intDestStartIndex As Integer

            '  move from v34-list ->v30-list -> v23-list  list
            objV30 = V34toV30.Address.CAbbr.CreateCollection(sourceList)
            ' The returned index comes from the V30->V23 move unchanged.
            intDestStartIndex = V30toV23.Address.CAbbr.MoveCollection(objV30, destList, intStartIndex)
            Return intDestStartIndex
        End Function
#End Region

#Region "ConvertItem"
        '''<summary>
        ''' convert address abbreviation V34 to V23
        '''</summary>
        '''<param name="source"></param>
        '''<param name="dest"></param>
        '''<remarks></remarks>
        '''<return>the dest</return>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV34.Device.Address.CAbbr, ByRef dest As DataObjectV23.Device.Address.CAbbr) _
        As DataObjectV23.Device.Address.CAbbr
            ' Starts as Nothing, so the first step has no existing V30 object to fill.
            Dim objV30 As DataObjectV30.Device.Address.CAbbr = Nothing
            Dim objV23 As DataObjectV23.Device.Address.CAbbr
            ' convert item 
            '  convert from v34-> v30 ->v23
            objV30 = V34toV30.Address.CAbbr.ConvertItem(source, objV30)
            ' Only the caller's dest reaches this step. It is passed as given, even when it is
            ' Nothing.
            objV23 = V30toV23.Address.CAbbr.ConvertItem(objV30, dest)
            Return objV23
        End Function
#End Region

    End Class
End Namespace
