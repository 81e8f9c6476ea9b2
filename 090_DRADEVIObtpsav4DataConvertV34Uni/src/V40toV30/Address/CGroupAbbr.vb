' Converts V40 CGroupAbbr data, as a collection or a single entry, to V30 by converting to V31
' first and passing that result to the V31-to-V30 converter.
Option Strict On
Option Explicit On
Option Infer Off

Namespace V40toV30.Address

    Public Class CGroupAbbr

        ''' <summary>
        ''' V40 to V30
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV40.Device.Address.CGroupAbbrCollection) As v3.DataObjectV30.Device.Address.CGroupAbbrCollection

            Dim taget As New v3.DataObjectV31.Device.Address.CGroupAbbrCollection
            taget = V40toV31.Address.CGroupAbbr.Convert(sourceList)

            ' Only the V31 collection reaches the second stage, and its V30 result is returned as
            ' is.
            Return V31toV30.Address.CGroupAbbr.Convert(taget)

        End Function

        ''' <summary>
        ''' V40 to V30
        ''' </summary>
        Public Shared Function Convert(ByVal source As v4.DataObjectV40.Device.Address.CGroupAbbr) As v3.DataObjectV30.Device.Address.CGroupAbbr

            Dim taget As v3.DataObjectV31.Device.Address.CGroupAbbr = V40toV31.Address.CGroupAbbr.Convert(source)

            Return V31toV30.Address.CGroupAbbr.Convert(taget)

        End Function

    End Class

End Namespace
