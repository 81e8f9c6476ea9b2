' Converts group abbreviated-dial entries from V401 to V32 objects through two Convert overloads,
' one for a whole collection and one for a single entry. Each forwards unchanged to the same-named
' DataConvertV401.UnityToUnity method.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine

Namespace V401toV32.Address

    Public Class CGroupAbbr

        'Fax用
        Public Shared Function Convert( _
        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CGroupAbbrCollection) As _
        DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CGroupAbbrCollection
            ' The result is whatever the delegated collection conversion returns, with no extra
            ' checks here.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.Address.CGroupAbbr.Convert(sourceList)
        End Function

        'Fax用
        Public Shared Function Convert( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CGroupAbbr) As _
        DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CGroupAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.Address.CGroupAbbr.Convert(source)
        End Function

    End Class

End Namespace
