' Converts address-book abbreviation entries from V53 to V23 in two stages, V53 to V30 and then
' V30 to V23, with no field mapping of its own. Single entries, whole collections and paged moves
' share this path, and only the second stage sees the caller's destination or start index.
Namespace V53toV23.Address

    ''' <summary>
    ''' Address(データクラス)設定
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' Each stage converts the whole collection; no start index is involved.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As v2.DataObjectV23.Device.Address.CAbbrCollection
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(V53toV30.Address.CAbbr.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, _
                                              ByRef destList As v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' The whole source is converted to V30 first, and intStartIndex is then applied by the
            ' V30-to-V23 stage to that converted collection. Every resumed call reconverts the
            ' full source.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(V53toV30.Address.CAbbr.CreateCollection(sourceList), destList, _
                                                        intStartIndex)
        End Function
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr _
                                           , ByRef dest As v2.DataObjectV23.Device.Address.CAbbr) As v2.DataObjectV23.Device.Address.CAbbr
            Dim _source As DataObjectV53.Device.Address.CAbbr = source
            Dim _v30 As v3.DataObjectV30.Device.Address.CAbbr = Nothing

            ' Passes Nothing as the V30 destination. dest is forwarded as given, even when it is
            ' Nothing, and no object is created here, unlike the CWeeklyTimer wrappers.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(V53toV30.Address.CAbbr.ConvertItem(_source, _v30), dest)
        End Function

    End Class

End Namespace
