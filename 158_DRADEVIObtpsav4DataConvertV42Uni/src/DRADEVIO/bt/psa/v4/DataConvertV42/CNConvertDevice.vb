Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity
Namespace Global.DRADEVIO.bt.psa.v4.DataConvertV42
End Namespace
