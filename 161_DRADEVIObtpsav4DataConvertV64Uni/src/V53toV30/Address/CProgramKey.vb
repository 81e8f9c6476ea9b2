' Converts program key data from V53 to V30 via V31, with one Convert overload for collections and
' one for single keys. Each overload calls the V53-to-V31 converter, passes its result to the
' V31-to-V30 converter, and returns what that second call gives back.
Imports CPTDataObj = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports CTDataObj = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address

Namespace V53toV30.Address
''' <summary>
''' プログラムキーを取扱うクラス
''' </summary>
''' <remarks></remarks>
Public Class CProgramKey

    ''' <summary>
    ''' プログラムキーをコレクション単位でコピー
    ''' </summary>
    ''' <param name="sourceList">コピー元</param>
    ''' <returns>コピー先</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As CTDataObj.CProgramKeyCollection) As CPTDataObj.CProgramKeyCollection
        Dim destList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection
        destList = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection
        ' destList ends up holding the first hop's returned collection, which is the V31 form of
        ' sourceList that the next call turns into V30.
        destList = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V53toV31.Address.CProgramKey.Convert(sourceList)
        Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V31toV30.Address.CProgramKey.Convert(destList)
    End Function

    ''' <summary>
    ''' プログラムキーのコピー
    ''' </summary>
    ''' <param name="source">プログラムキー情報</param>
    ''' <returns>プログラムキー情報</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As CTDataObj.CProgramKey) As CPTDataObj.CProgramKey
        Dim dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey
        ' Neither hop is given a destination, so the caller receives only the second hop's return
        ' value.
        dest = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V53toV31.Address.CProgramKey.Convert(source)
        Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V31toV30.Address.CProgramKey.Convert(dest)
    End Function
End Class
End Namespace
