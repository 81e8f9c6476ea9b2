' Converts v3.1 address-book groups to v3.0, one at a time or as a whole collection. Both
' overloads pass their argument unchanged to the matching v3.1 converter.
Namespace V31toV30.Address

    Public Class CGroupAbbr

#Region "Convert"

        ''' <summary>コレクション</summary>
        Public Shared Function Convert(ByVal sourceList As v3.DataObjectV31.Device.Address.CGroupAbbrCollection) As v3.DataObjectV30.Device.Address.CGroupAbbrCollection
            ' No conversion happens here; the result is whatever the v3.1 converter returns.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(sourceList)
        End Function

        ''' <summary>グループ１件</summary>
        Public Shared Function Convert(ByVal source As v3.DataObjectV31.Device.Address.CGroupAbbr) As v3.DataObjectV30.Device.Address.CGroupAbbr
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(source)
        End Function

#End Region

    End Class

End Namespace
