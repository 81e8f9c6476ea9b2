' Converts V512s group abbreviation entries into V521 ones, singly or as a whole collection built
' by running each item through the single-item overload in source order.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address

Namespace V512stoV521.Address
Public Class CGroupAbbr

    Public Shared Function Convert(ByVal sourceList As DataObjectV512s.Device.Address.CGroupAbbrCollection) As DataObjectV521.Device.Address.CGroupAbbrCollection
        Dim destList As New DataObjectV521.Device.Address.CGroupAbbrCollection

        For Each source As DataObjectV512s.Device.Address.CGroupAbbr In sourceList
            destList.Add(Convert(source))
        Next

        Return destList
    End Function

    Public Shared Function Convert(ByVal source As DataObjectV512s.Device.Address.CGroupAbbr) As DataObjectV521.Device.Address.CGroupAbbr
        Dim dest As New DataObjectV521.Device.Address.CGroupAbbr()

        ' Defaults are applied before any copying, so the copied fields take the source values and
        ' only the untouched fields keep their defaults.
        dest.SetDefault(True)

        dest.GroupAbbrNo = source.GroupAbbrNo

        dest.Name = source.Name

        dest.SendGroup = source.SendGroup


        ' A fresh list means dest holds exactly the source numbers in their order;
        ' source.AbbrNoList must not be Nothing, since For Each over Nothing throws.
        dest.AbbrNoList = New DataObjectV521.Device.Address.Parameter.CAbbrNoList()

        Dim strParam As String = String.Empty
        For Each strParam In source.AbbrNoList
            dest.AbbrNoList.Add(strParam)
        Next

        dest.Model = source.Model

        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

End Class

End Namespace
