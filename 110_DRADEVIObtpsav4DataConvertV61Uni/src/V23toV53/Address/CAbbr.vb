Namespace V23toV53.Address
    ''' <summary>
    ''' Address abbreviation entries go from V23 to V53 in two steps, V23 to V30 and then V30 to
    ''' V53; no direct conversion is used.
    ''' </summary>
    Public Class CAbbr

#Region "Create Collection"
        ''' <summary>
        ''' Create New Collection V53
        ''' </summary>
        ''' <param name="sourceList">the object need to covert(V23)</param>
        ''' <returns>return object V53 convert from V23</returns>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As v4.DataObjectV53.Device.Address.CAbbrCollection
            Return v4.DataConvertV61.UnityToUnity.V30toV53.Address.CAbbr.CreateCollection(
            v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))
        End Function
#End Region

#Region "Move Collection"
        ''' <summary>
        ''' Move Collection from source List V23 to dest List V53
        ''' </summary>
        ''' <param name="sourceList">source List</param>
        ''' <param name="destList">dest List</param>
        ''' <param name="intStartIndex">Start Index</param>
        ''' <returns>result of the move from V30 to V53</returns>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As v4.DataObjectV53.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source list is converted to V30 before anything moves into destList.
            Dim dmy As v3.DataObjectV30.Device.Address.CAbbrCollection = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
            ' intStartIndex and destList go unchanged to the V30-to-V53 step, and its result is
            ' returned as is.
            Return v4.DataConvertV61.UnityToUnity.V30toV53.Address.CAbbr.MoveCollection(dmy, destList, intStartIndex)
        End Function
#End Region

#Region "Convert 1 Element"
        ''' <summary>
        ''' Convert item V23 to item V53
        ''' </summary>
        ''' <param name="source">Item need to convert</param>
        ''' <param name="dest">Item to conver to</param>
        ''' <returns>item convert from V23 to V53</returns>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr,
        ByRef dest As v4.DataObjectV53.Device.Address.CAbbr) As v4.DataObjectV53.Device.Address.CAbbr

            Dim tmpV23 As v2.DataObjectV23.Device.Address.CAbbr = source
            Dim tmpV30 As v3.DataObjectV30.Device.Address.CAbbr
            ' This is passed ByRef to the first step, but the V30 item is taken from the return
            ' value.
            Dim tmpDest As v3.DataObjectV30.Device.Address.CAbbr = Nothing

            tmpV30 = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(tmpV23, tmpDest)

            ' dest is ByRef, so anything the second step assigns to it reaches the caller.
            Return v4.DataConvertV61.UnityToUnity.V30toV53.Address.CAbbr.ConvertItem(tmpV30, dest)
        End Function
#End Region

    End Class
End Namespace
