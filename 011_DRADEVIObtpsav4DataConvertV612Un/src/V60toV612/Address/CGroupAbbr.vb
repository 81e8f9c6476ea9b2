Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V60toV612.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address

Namespace V60toV612.Address
    ''' <summary>
    ''' <para>GroupAbbr converter for model version 6.12</para>
    ''' </summary>
    Public Class CGroupAbbr

        ''' <summary>
        ''' Copy from objectV60 to objectV612
        ''' </summary>
        ''' <param name="sourceList">target of copy from (GroupAbbrCollection)</param>
        ''' <returns>destination of datas (GroupAbbrCollection)</returns>
        Public Shared Function Convert(sourceList As bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbrCollection) As bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbrCollection

            '  define local variables
            Dim dest As New bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbrCollection

            ' Every group is converted in source order, with no send-mode filter.
            For Each item As bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbr In sourceList
                dest.Add(Convert(item))
            Next

            Return dest

        End Function

        ''' <summary>
        ''' Copy from objectV60 to objectV612
        ''' </summary>
        ''' <param name="source">target of copy from (GroupAbbr)</param>
        ''' <returns>destination of datas (GroupAbbr)</returns>
        Public Shared Function Convert(source As bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbr) As bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbr

            '  define local variables
            Dim dest As New bt.psa.v4.DataObjectV612.Device.Address.CGroupAbbr
            ' Defaults are set first, so properties not copied below keep their default values.
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            '  Copy lists
            dest.AbbrNoList = New bt.psa.v4.DataObjectV612.Device.Address.Parameter.CAbbrNoList

            ' A new list is filled entry by entry, so dest does not share the source list and
            ' keeps its order.
            For Each item As String In source.AbbrNoList
                dest.AbbrNoList.Add(item)
            Next item

            dest.Model = source.Model

            '  ReferLicence
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            ' All three licence values are copied as they are, unlike CAbbr.ConvertItem, which
            ' forces "Level" and group "0".
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            '  set EditFlag
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

End Namespace
