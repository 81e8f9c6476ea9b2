' Converts group speed-dial entries from V5211 to V52 objects, either one at a time or as a whole
' collection, copying each field explicitly onto a V52 object reset to its defaults.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common

Namespace v5211toV52.Address
    Public Class CGroupAbbr

        ''' <summary>
        ''' The result keeps every source entry, in the same order.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CGroupAbbrCollection) As DataObjectV52.Device.Address.CGroupAbbrCollection

            Dim fRet As New DataObjectV52.Device.Address.CGroupAbbrCollection

            For Each source As DataObjectV5211.Device.Address.CGroupAbbr In sourceList
                fRet.Add(Convert(source))
            Next

            Return fRet

        End Function

        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CGroupAbbr) As DataObjectV52.Device.Address.CGroupAbbr
            Dim fRet As New DataObjectV52.Device.Address.CGroupAbbr
            fRet.SetDefault(True)
            fRet.GroupAbbrNo = source.GroupAbbrNo
            fRet.Name = source.Name
            fRet.SendGroup = source.SendGroup
            ' The member list is rebuilt as a new V52 list, adding each source number in its
            ' original order.
            fRet.AbbrNoList = New DataObjectV52.Device.Address.Parameter.CAbbrNoList
            For Each abbrNo As String In source.AbbrNoList
                fRet.AbbrNoList.Add(abbrNo)
            Next
            fRet.Model = source.Model
            fRet.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return fRet
        End Function

    End Class

End Namespace
