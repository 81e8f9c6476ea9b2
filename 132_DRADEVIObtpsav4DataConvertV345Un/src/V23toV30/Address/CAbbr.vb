' Converts V23 CAbbr collections and items to V30 by forwarding each call, with its arguments
' unchanged, to the same-named V23toV30 Address.CAbbr method in the v3 DataConvertV30 library. The
' class keeps no state, so results and any exceptions come from the delegated method.
Namespace V23toV30.Address
''' <summary>
''' 構造体を変換するCAbbrクラスです。
''' </summary>
''' <remarks></remarks>
Public Class CAbbr
    ''' <summary>
    ''' CAbbrCollectionを生成するために必要な情報を設定するプロパティです。
    ''' </summary>
    ''' <param name="sourceList">変換元のCAbbrCollection</param>
    ''' <returns>CAbbrCollection</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) _
                            As v3.DataObjectV30.Device.Address.CAbbrCollection

        Dim v30Ret As v3.DataObjectV30.Device.Address.CAbbrCollection
        ' This is a single hop: unlike the V20toV40 classes, no intermediate version is involved.
        v30Ret = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)

        Return v30Ret
    End Function

    ''' <summary>
    ''' 変換するCAbbrクラスです。
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                         ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                         ByVal intStartIndex As Integer) As Integer

        Dim v30Ret As Integer
        ' destList and intStartIndex are handed on as received, and the integer result is relayed
        ' as is.
        v30Ret = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

        Return v30Ret
    End Function

    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr, _
                                    ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) _
                                    As v3.DataObjectV30.Device.Address.CAbbr

        Dim v30Ret As v3.DataObjectV30.Device.Address.CAbbr
        ' The caller's dest is forwarded directly, not replaced by Nothing as in the multi-hop
        ' chains.
        v30Ret = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)

        Return v30Ret
    End Function

End Class
End Namespace
