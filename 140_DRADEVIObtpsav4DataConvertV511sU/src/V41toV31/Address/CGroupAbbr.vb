' Converts CGroupAbbr entries from V4.1 to V3.1, either a whole collection or one entry. It hands
' the source unchanged to the matching Convert overload in
' UnityToUnity.V41toV31.Address.CGroupAbbr.
Imports System

Namespace V41toV31.Address
    Public Class CGroupAbbr

        ''' <summary>
        ''' 短縮コレクションの変換
        ''' </summary>
        ''' <param name="sourceList">変換元短縮コレクション</param>
        ''' <returns>変換後短縮コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV41.Device.Address.CGroupAbbrCollection) As bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection
            ' This overload is chosen when the argument is a CGroupAbbrCollection; a single
            ' CGroupAbbr binds to the overload below.
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.Address.CGroupAbbr.Convert(sourceList)
        End Function
        ''' <summary>
        ''' 短縮の変換
        ''' </summary>
        ''' <param name="source">変換元短縮</param>
        ''' <returns>変換後短縮</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV41.Device.Address.CGroupAbbr) As bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.Address.CGroupAbbr.Convert(source)
        End Function

    End Class
End Namespace
