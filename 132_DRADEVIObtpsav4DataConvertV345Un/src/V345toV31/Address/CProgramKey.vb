' Converts V3.4.5 program keys, one at a time or as a collection, to V3.1 through V345toV53,
' V53toV40 and V40toV31. The innermost call runs first, and each output feeds the next call.
Imports Src = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports Dst = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports ToV53 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV53
Imports ToV40 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V53toV40
Imports ToV31 = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31
Imports ToV53Obj = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports ToV40Obj = DRADEVIO.bt.psa.v4.DataObjectV40.Device

Namespace V345toV31.Address
    ''' <summary>V3.4.5 to V3.1: ProgramKey through V345toV53, V53toV40, V40toV31.</summary>
    Public Class CProgramKey

        ''' <summary>
        ''' The collection overload at each step is chosen by the type of the previous step's
        ''' result, and the V3.1 collection is returned.
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal source As Src.Address.CProgramKeyCollection) As Dst.Address.CProgramKeyCollection
            Return ToV31.Address.CProgramKey.Convert(ToV40.Address.CProgramKey.Convert(ToV53.Address.CProgramKey.Convert(source)))
        End Function

        ''' <summary>
        ''' No target is supplied for the single key. Each step returns the object handed to the
        ''' next.
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal source As Src.Address.CProgramKey) As Dst.Address.CProgramKey
            Return ToV31.Address.CProgramKey.Convert(ToV40.Address.CProgramKey.Convert(ToV53.Address.CProgramKey.Convert(source)))
        End Function

    End Class
End Namespace
