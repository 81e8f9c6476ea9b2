' Copies V5.2 group abbreviation entries into new objects of the same type for the V5.11 data set.
' The collection overload walks the source in order and hands each entry to the single-item
' overload, so the result has the same count and order as the input. Each new item starts from
' SetDefault(True), then gets its number, name, send group and model copied, and its edit flag
' passed through GetEditFlag instead of copied.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V52toV511s.Common.CCommon
Imports DataAddress = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address

Namespace V52toV511s.Address

    Public Class CGroupAbbr

        ''' <summary>
        ''' Class The Duplication of CGroupAbbr
        ''' </summary>
        ''' <param name="sourceList">Source Data</param>
        ''' <returns>(After Convert) Class Dest</returns>
        ''' <remarks>All Group Abbreviation List After Convert</remarks>
        Public Shared Function Convert(ByVal sourceList As CGroupAbbrCollection) As CGroupAbbrCollection
            Dim retList As CGroupAbbrCollection = New CGroupAbbrCollection

            Dim Abbr As DataAddress.CGroupAbbr
            ' Every source entry yields exactly one converted entry; an empty source gives an
            ' empty collection.
            For Each Abbr In sourceList
                retList.Add(Convert(Abbr))
            Next
            Return retList
        End Function

        ''' <summary>
        ''' Convert CGroupAbbr Class
        ''' </summary>
        ''' <param name="source">Source of CGroupAbbr Class</param>
        ''' <returns>CGroupAbbr Class</returns>
        Public Shared Function Convert(ByVal source As DataAddress.CGroupAbbr) As DataAddress.CGroupAbbr
            Dim dest As DataAddress.CGroupAbbr = New DataAddress.CGroupAbbr
            dest.SetDefault(True)

            With dest
                .GroupAbbrNo = source.GroupAbbrNo
                .Name = source.Name
                .SendGroup = source.SendGroup

                ' A fresh CAbbrNoList is built and filled entry by entry, so the destination never
                ' shares the source's list and a later change to one does not appear in the other.
                .AbbrNoList = New CAbbrNoList
                For Each listItem As String In source.AbbrNoList
                    .AbbrNoList.Add(listItem)
                Next

                .Model = source.Model
                .EditFlag = GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function
    End Class

End Namespace
