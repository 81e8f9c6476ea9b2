Imports System.Diagnostics.CodeAnalysis
Imports DataObject20 = DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DataObject02 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DataObject03 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address


Namespace V20toV30.Address
    ''' <summary>
    ''' Address CAbbr Class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

#Region "[CreateCollection]"
        ''' <summary>
        ''' Get Template CollectionList From AddressBook
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <SuppressMessage("Microsoft.Maintainability", "CA1506:AvoidExcessiveClassCoupling")> _
        Public Shared Function CreateCollection(ByVal sourceList As DataObject20.CAbbrCollection) As DataObject03.CAbbrCollection
            ' Two stages: the v2 library turns the V20 list into a V23 list, then the V23-to-V30
            ' converter builds the V30 list from it. The order is fixed because the second stage
            ' takes only V23 objects.
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
        End Function
#End Region

#Region "[MoveCollection template]"
        ''' <summary>
        ''' Move All Template into BatchTransfer
        ''' </summary>
        ''' <param name="sourceList">Template CollectionList from AddressBook by Active Session</param>
        ''' <param name="destList">Template CollectionList from BatchTransfer by BatchTransfer Form</param>
        ''' <returns>Transfer Items Count</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObject20.CAbbrCollection, ByRef destList As DataObject03.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole list becomes V23 first, so intStartIndex and the returned count both
            ' belong to the V23-to-V30 MoveCollection. destList is passed on by reference.
            Dim source23 As DataObject02.CAbbrCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(source23, destList, intStartIndex)
        End Function
#End Region

#Region "[ConvertItem template]"
        ''' <summary>
        ''' Convert Template Data to CDeviceAddress.Template Object
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <SuppressMessage("Microsoft.Maintainability", "CA1506:AvoidExcessiveClassCoupling")> _
        Public Shared Function ConvertItem(ByVal source As DataObject20.CAbbr, ByRef dest As DataObject03.CAbbr) As DataObject03.CAbbr
            ' Nothing is given as the V23 destination, so the intermediate object is built for
            ' this call only. dest goes on by reference to the V23-to-V30 step.
            Dim source23 As DataObject02.CAbbr = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source23, dest)
        End Function
#End Region

    End Class
End Namespace
