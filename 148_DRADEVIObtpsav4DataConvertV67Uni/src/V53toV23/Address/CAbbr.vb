' Converts v5.3 abbreviated-name address data to v2.3 by way of v3.0: a v5.3-to-v3.0 converter
' runs first and its output feeds a v3.0-to-v2.3 converter. CreateCollection returns a new v2.3
' collection. MoveCollection instead places the converted entries into the caller's collection
' from a start index and returns the count. ConvertItem converts one entry into the caller's
' destination after building its v3.0 form from a Nothing destination. The v3.0 intermediates are
' locals, and only the second step sees the caller's objects.
Option Strict On
Option Explicit On
Option Infer Off

Imports ObjV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports ObjV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports ObjV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports ConvV53toV30 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V53toV30.Address
Imports ConvV30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Address

Namespace V53toV23.Address
''' <summary>
''' Every member is Shared. The second hop uses the V30toV23 Address converters from the v3
''' DataConvertV30 library, not the DataConvertV67 ones that the V53toV20 classes import, so a
''' change in the v3 library alters these results.
''' </summary>
Public Class CAbbr

    ''' <summary>
    ''' v5.3 省略名称をv2.3 省略名称コレクションデータに変換
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns>v2.3の省略名称コレクション</returns>
    ''' <remarks>v3.0を経由して変換する。</remarks>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As ObjV53.CAbbrCollection) As ObjV23.CAbbrCollection

        'v3.0の省略名称コレクションデータに変換
        Dim oWork As ObjV30.CAbbrCollection = ConvV53toV30.CAbbr.CreateCollection(sourceList)

        'v2.3の省略名称コレクションデータに変換
        Return ConvV30toV23.CAbbr.CreateCollection(oWork)

    End Function

    ''' <summary>
    ''' v5.3 省略名称をv2.3 省略名称コレクションデータに変換
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <param name="destList">変換先</param>
    ''' <param name="intStartIndex">追加開始位置</param>
    ''' <returns>移動数</returns>
    ''' <remarks>v3.0を経由して変換する。</remarks>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As ObjV53.CAbbrCollection _
                                        , ByRef destList As ObjV23.CAbbrCollection _
                                        , ByVal intStartIndex As Integer) As Integer

        'v3.0の省略名称コレクションデータに変換
        Dim oWork As ObjV30.CAbbrCollection = ConvV53toV30.CAbbr.CreateCollection(sourceList)

        'v2.3の省略名称コレクションデータに変換
        Return ConvV30toV23.CAbbr.MoveCollection(oWork, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' v5.3 省略名称をv2.3 省略名称データに変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>v2.3の省略名称</returns>
    ''' <remarks>v3.0を経由して変換する。</remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As ObjV53.CAbbr _
                                         , ByRef dest As ObjV23.CAbbr) As ObjV23.CAbbr

        'v5.3変換元
        Dim oSource As ObjV53.CAbbr = source

        'v3.0データ
        Dim oWork As ObjV30.CAbbr

        'v3.0変換先
        Dim oWorkDest As ObjV30.CAbbr = Nothing

        'v3.0の省略名称に変換
        oWork = ConvV53toV30.CAbbr.ConvertItem(oSource, oWorkDest)

        'v2.3の省略名称に変換しdestとして返す
        Return ConvV30toV23.CAbbr.ConvertItem(oWork, dest)

    End Function

End Class

End Namespace
