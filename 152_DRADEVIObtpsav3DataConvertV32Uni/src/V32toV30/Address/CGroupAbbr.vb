' Converts address book group abbreviations, singly or as a collection, from V32 to V30 by way of
' V31. Neither overload maps fields itself. Each hands its input to the V32-to-V31 converter and
' passes the result to V31-to-V30, so all mapping rules live in those converters.
Namespace V32toV30.Address
    ''' <summary>アドレス帳 グループ略称 変換部品</summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr

        ''' <summary>
        ''' アドレス帳 グループ略称 の要素を変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV32.Device.Address.CGroupAbbrCollection) As DataObjectV30.Device.Address.CGroupAbbrCollection
            Dim result As DataObjectV30.Device.Address.CGroupAbbrCollection
            Dim wkV31 As DataObjectV31.Device.Address.CGroupAbbrCollection

            wkV31 = New DataObjectV31.Device.Address.CGroupAbbrCollection
            ' The collection returned by the V32-to-V31 converter takes the place of the one
            ' created just above, and it is this returned value that the second hop converts.
            wkV31 = DataConvertV32.UnityToUnity.V32toV31.Address.CGroupAbbr.Convert(sourceList)
            result = DataConvertV32.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(wkV31)
            Return result
        End Function
        ''' <summary>
        ''' アドレス帳 グループ略称 の要素を変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV32.Device.Address.CGroupAbbr) As DataObjectV30.Device.Address.CGroupAbbr
            Dim wkV31 As DataObjectV31.Device.Address.CGroupAbbr

            wkV31 = DataConvertV32.UnityToUnity.V32toV31.Address.CGroupAbbr.Convert(source)
            Return DataConvertV32.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(wkV31)
        End Function

    End Class
End Namespace
