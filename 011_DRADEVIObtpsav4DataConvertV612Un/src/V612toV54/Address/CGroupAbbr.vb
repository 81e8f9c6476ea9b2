' Converts V612 CGroupAbbr entries and their collections to V54, producing one output per input in
' the same order. The single-item overload starts from V54 defaults and copies each member
' explicitly, including a newly built AbbrNoList and all three ReferLicence values, then maps the
' edit flag.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV54.Common

Namespace V612toV54.Address
    Public Class CGroupAbbr

        '=========================================================================
        ''' <summary>
        ''' 機種変換を行います
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        '''<create>2014/07/29</create>
        '''<update></update>
        '=========================================================================
        Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CGroupAbbrCollection) As DataObjectV54.Device.Address.CGroupAbbrCollection

            ' There is no filtering; an empty source gives an empty collection.
            Dim _return As New DataObjectV54.Device.Address.CGroupAbbrCollection

            For Each _source As DataObjectV612.Device.Address.CGroupAbbr In sourceList
                _return.Add(CGroupAbbr.Convert(_source))
            Next

            Return _return

        End Function

        '=========================================================================
        ''' <summary>
        ''' 機種変換を行います(単体)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        '''<create>2014/07/29</create>
        '''<update></update>
        '=========================================================================
        Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CGroupAbbr) As DataObjectV54.Device.Address.CGroupAbbr

            Dim _return As New DataObjectV54.Device.Address.CGroupAbbr
            ' Defaults are set first so that V54 members not assigned below keep their default
            ' values.
            _return.SetDefault(True)

            _return.GroupAbbrNo = source.GroupAbbrNo
            _return.Name = source.Name
            _return.SendGroup = source.SendGroup
            ' A new list is created and filled in source order, so the result does not share the
            ' V612 list; duplicate numbers are kept as they are.
            _return.AbbrNoList = New DataObjectV54.Device.Address.Parameter.CAbbrNoList
            Dim _abbrNo As String
            For Each _abbrNo In source.AbbrNoList
                _return.AbbrNoList.Add(_abbrNo)
            Next
            _return.Model = source.Model
            ' Unlike CAbbr.ConvertItem, all three ReferLicence values are copied from the source
            ' instead of being fixed.
            _return.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            _return.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            _return.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            ' The value is mapped to the V54 enum type rather than assigned directly.
            _return.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return _return

        End Function

    End Class
End Namespace
