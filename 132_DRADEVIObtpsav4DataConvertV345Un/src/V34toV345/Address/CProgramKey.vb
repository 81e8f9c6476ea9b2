' Converts V3.4 program keys to V3.4.5 by chaining the V34toV40, V40toV53 and V53toV345 Convert
' methods. One overload handles a collection and the other a single key, and both follow the same
' fixed step order.
Imports Src = DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports ToV40 = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40
Imports ToV53 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V40toV53
Imports ToV345 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V53toV345
Imports ToV40Obj = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports ToV53Obj = DRADEVIO.bt.psa.v4.DataObjectV53.Device

Namespace V34toV345.Address
    ''' <summary>V3.4 to V3.4.5: ProgramKey through V34toV40, V40toV53, V53toV345.</summary>
    Public Class CProgramKey

        Public Overloads Shared Function Convert(ByVal source As Src.Address.CProgramKeyCollection) As Dst.Address.CProgramKeyCollection
            ' The innermost call runs first; each step's return type is the next step's parameter
            ' type, which fixes the order.
            Return ToV345.Address.CProgramKey.Convert(ToV53.Address.CProgramKey.Convert(ToV40.Address.CProgramKey.Convert(source)))
        End Function

        ''' <summary>
        ''' This is the single-key form. No destination is passed, so the object returned by the
        ''' last step is the result.
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal source As Src.Address.CProgramKey) As Dst.Address.CProgramKey
            Return ToV345.Address.CProgramKey.Convert(ToV53.Address.CProgramKey.Convert(ToV40.Address.CProgramKey.Convert(source)))
        End Function

    End Class
End Namespace
