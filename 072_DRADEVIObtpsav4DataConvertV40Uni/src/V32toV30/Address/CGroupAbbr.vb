' Converts address book group entries from V3.2 to V3.0, either as a list or one at a time, by
' passing them through V3.1. The V32toV31 converter runs first, and its result feeds the V31toV30
' converter.
Option Explicit On
Option Strict On

Namespace V32toV30.Address
    ''' <summary>
    ''' アドレス帳(グループ)データ変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As v3.DataObjectV32.Device.Address.CGroupAbbrCollection) As v3.DataObjectV30.Device.Address.CGroupAbbrCollection

            Dim bufDest As New v3.DataObjectV31.Device.Address.CGroupAbbrCollection

            ' The collection created above is replaced here by the V3.1 step's own result.
            bufDest = v4.DataConvertV40.UnityToUnity.V32toV31.Address.CGroupAbbr.Convert(sourceList)

            Return v4.DataConvertV40.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(bufDest)

        End Function

        ''' <summary>
        ''' The single-entry form of the same two-step chain.
        ''' </summary>
        Public Shared Function Convert(ByVal source As v3.DataObjectV32.Device.Address.CGroupAbbr) As v3.DataObjectV30.Device.Address.CGroupAbbr

            Dim bufDest As v3.DataObjectV31.Device.Address.CGroupAbbr

            bufDest = v4.DataConvertV40.UnityToUnity.V32toV31.Address.CGroupAbbr.Convert(source)

            Return v4.DataConvertV40.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(bufDest)

        End Function

    End Class

End Namespace
