' Converts group abbreviation address data from V511s to V30 through V31. CDataConvertV511s builds
' the V31 form and CDataV31toV30 turns it into V30. The list and item overloads follow the same
' two steps and add no mapping of their own.
Imports CDataContextV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports CDataContextV34 = DRADEVIO.bt.psa.v3.DataObjectV34
Imports CDataContextV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports CCommonConvertV511s = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V511stoV30.Common
Imports CDataConvertV511s = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V511stoV31
Imports CDataV31toV30 = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V31toV30
Imports CDataContextV511s = DRADEVIO.bt.psa.v4.DataObjectV511s

Namespace V511stoV30.Address
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As CDataContextV511s.Device.Address.CGroupAbbrCollection) As CDataContextV30.Device.Address.CGroupAbbrCollection
            Dim destList As New CDataContextV31.Device.Address.CGroupAbbrCollection
            ' The V31 collection used for the second step is the one returned here, which replaces
            ' the instance created on the line above.
            destList = CDataConvertV511s.Address.CGroupAbbr.Convert(sourceList)

            ''個別データコピー
            Dim V30_List As CDataContextV30.Device.Address.CGroupAbbrCollection = CDataV31toV30.Address.CGroupAbbr.Convert(destList)
            Return V30_List
        End Function

        ''' <summary>
        ''' グループ短縮データを変換します(V511s=>V30).
        ''' </summary>
        Public Shared Function Convert(ByVal source As CDataContextV511s.Device.Address.CGroupAbbr) As CDataContextV30.Device.Address.CGroupAbbr
            'データコピー
            Dim V31 As CDataContextV31.Device.Address.CGroupAbbr = CDataConvertV511s.Address.CGroupAbbr.Convert(source)
            ' The item result is whatever the V31-to-V30 converter returns, and no defaults are
            ' set here.
            Dim V30 As CDataContextV30.Device.Address.CGroupAbbr = CDataV31toV30.Address.CGroupAbbr.Convert(V31)

            Return V30
        End Function

    End Class
End Namespace
