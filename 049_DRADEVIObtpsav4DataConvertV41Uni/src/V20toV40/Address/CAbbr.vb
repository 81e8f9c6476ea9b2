' Converts address-book abbreviation data from v2 data objects into v4.0 objects by running each
' input through three converters in a row: the V20toV23 converter from the DataConvertV23 library,
' then V23toV30, then V30toV40. Each method nests the calls so that the innermost stage runs
' first, and its output becomes the next stage's input. The class holds no fields, so its shared
' methods can be called in any order and from anywhere.
Option Strict On
Option Explicit On

Imports dos20 = DRADEVIO.bt.psa.v2.DataObject
Imports dco20 = DRADEVIO.bt.psa.v2.DataConvertV23


Imports dos23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports dos30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports dos40 = DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V20toV40.Address

    ''' <summary>
    ''' 告B求めるインタフェース
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CAbbr

#Region " メソッド定義 "
        ''' <summary>
        ''' 指定されたコレクションを変換する
        ''' </summary>
        ''' <param name="sourceList">保存元コレクション</param>
        ''' <returns>告BのコレクションClass</returns>
        ''' <remarks>なし</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As dos20.Device.Address.CAbbrCollection) _
                                    As dos40.Device.Address.CAbbrCollection
            ' The whole source collection goes through each stage in turn, and the result is
            ' whatever the V30toV40 CreateCollection returns. Nothing here catches an exception,
            ' so a failure in any stage reaches the caller.
            Return V30toV40.Address.CAbbr.CreateCollection( _
                        V23toV30.Address.CAbbr.CreateCollection( _
                            dco20.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))
        End Function

        ''' <summary>
        ''' 一部分のコレクションを他のコレクションに移動する
        ''' </summary>
        ''' <param name="sourceList">移動元コレクション</param>
        ''' <param name="destList">移動先コレクション</param>
        ''' <param name="intStartIndex">操作行の開始位置</param>
        ''' <returns>戻り値</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As dos20.Device.Address.CAbbrCollection, _
                                              ByRef destList As dos40.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' The full source is first converted to a V30toV40-ready collection by two
            ' CreateCollection stages. Only then does the last stage move it into destList from
            ' intStartIndex, and its Integer result is returned unchanged.
            Return V30toV40.Address.CAbbr.MoveCollection(V23toV30.Address.CAbbr.CreateCollection(dco20.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Item型式で出力する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As dos20.Device.Address.CAbbr, _
                                            ByRef dest As dos40.Device.Address.CAbbr) As dos40.Device.Address.CAbbr

            ' The first two stages get Nothing as their destination, so the caller's dest is
            ' handed only to the final V30toV40 stage.
            Return V30toV40.Address.CAbbr.ConvertItem(V23toV30.Address.CAbbr.ConvertItem(dco20.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)

        End Function

#End Region

    End Class
End Namespace
