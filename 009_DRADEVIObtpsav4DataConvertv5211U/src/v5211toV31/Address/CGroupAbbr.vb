' Converts V5211 group abbreviation entries into V31 objects, either one at a time or for a whole
' collection, keeping source order and applying no filter. Each entry starts from V31 defaults,
' copies its fields explicitly, and translates its edit flag through GetEditFlag.
Imports tV31 = DRADEVIO.bt.psa.v3.DataObjectV31

Namespace v5211toV31.Address
    Public Class CGroupAbbr

        ''' <summary>
        ''' V10[VbDoc( )]
        ''' V20[VbDoc(CGroupAbbrCollection)]
        ''' V30[VbDoc(CGroupAbbrCollection)]
        ''' V30[VbDoc(CGroupAbbrCollection)]
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <exception cref="">[VbDoc( )]</exception>
        ''' <remarks>test[VbDoc( )]</remarks>
        Public Shared Function Convert(ByVal sourceList As V4.DataObjectV5211.Device.Address.CGroupAbbrCollection) As tV31.Device.Address.CGroupAbbrCollection

            Dim retList As New tV31.Device.Address.CGroupAbbrCollection

            For Each source As V4.DataObjectV5211.Device.Address.CGroupAbbr In sourceList
                retList.Add(Convert(source))
            Next

            Return retList
        End Function

        ''' <summary>
        ''' V10[VbDoc( )]
        ''' V20[VbDoc(source)]
        ''' V30[VbDoc(source)]
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <exception cref="">[VbDoc( )]</exception>
        ''' <remarks>test[VbDoc( )]</remarks>
        Public Shared Function Convert(ByVal source As V4.DataObjectV5211.Device.Address.CGroupAbbr) As tV31.Device.Address.CGroupAbbr
            Dim ret As tV31.Device.Address.CGroupAbbr = _
           New tV31.Device.Address.CGroupAbbr()

            ret.SetDefault(True)

            ret.GroupAbbrNo = source.GroupAbbrNo
            ret.Name = source.Name
            ret.SendGroup = source.SendGroup
            ' A new list replaces whatever SetDefault placed there, so the result holds only the
            ' source numbers. They keep source order and duplicates, and an empty source list
            ' gives an empty list.
            ret.AbbrNoList = New tV31.Device.Address.Parameter.CAbbrNoList

            For Each No As String In source.AbbrNoList
                ret.AbbrNoList.Add(No)
            Next
            ret.Model = source.Model
            ' Written last so that the translated flag, not the source enum value, ends up on the
            ' result.
            ret.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return ret
        End Function


    End Class
End Namespace
