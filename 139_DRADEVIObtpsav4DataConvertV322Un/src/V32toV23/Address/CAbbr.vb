' Converts V3.2 abbreviated address entries to V2.3 ones, either as collections or one at a time,
' by forwarding to DataConvertV32.UnityToUnity.V32toV23.Address.CAbbr. CreateCollection needs only
' the source. MoveCollection writes into a collection the caller owns, starting at a given index.
' ConvertItem handles a single entry.
Option Strict On
Imports V32Address = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address
Imports V23Address = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports ConvertV32Address = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV23.Address
Namespace V32toV23.Address

Public Class CAbbr

    ''' <summary>
    '''V2.3への変換
    ''' </summary>
    ''' <remarks>sourceをV23のコレクションに変換し、返す</remarks>
    Public Shared Function CreateCollection(ByVal sourceList As V32Address.CAbbrCollection) As V23Address.CAbbrCollection
        Return ConvertV32Address.CAbbr.CreateCollection(sourceList)
    End Function

    ''' <summary>
    '''引数sourceListの内容をdestListにV23に変換して移し変え、変換した数を返す
    ''' </summary>
    ''' <param name="intStartIndex">AddItemするときの開始Index位置</param>
    ''' <returns>外部からのコレクション追加処理用にコレクションに追加した数を返す(事前に呼ばれることを期待する)</returns>
    Public Shared Function MoveCollection(ByVal sourceList As V32Address.CAbbrCollection, _
                             ByRef destList As V23Address.CAbbrCollection, _
                             ByVal intStartIndex As Integer) As Integer

        ' The returned count and any change made to destList come straight from the delegate; no
        ' argument is validated before the call.
        Return ConvertV32Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As V32Address.CAbbr, ByRef dest As V23Address.CAbbr) As V23Address.CAbbr

        ' dest is ByRef here, so if the delegate assigns a new object through a ByRef parameter,
        ' the caller's variable sees it.
        Return ConvertV32Address.CAbbr.ConvertItem(source, dest)

    End Function

End Class
End Namespace
