' Upgrades V2 address abbreviation lists and entries to V6.3 by running them through existing
' converters for V2.0 to V2.3, V2.3 to V3.0 and V3.0 to V6.3, in that order. CreateCollection
' returns the V6.3 collection produced by the final stage, and ConvertItem handles a single entry.
' MoveCollection first builds a full V3.0 collection, then hands it with destList and the start
' index to the final stage and returns that stage's Integer result. Only the last stage receives
' the caller's destination, and the class holds no state.
Imports DRADEVIO.bt.psa.v2 '(v4)DataConvertV63->DataConvertV23
Imports DRADEVIO.bt.psa.v3 '(v4)DataConvertV63->DataConvertV30
Imports DRADEVIO.bt.psa.v4
Namespace V20toV63.Address
    '(V6.3)デバイス
    Public Class CAbbr

        '*************************************************************************************************
        '機能： 一覧設定のコレクションを生成する
        '
        '引数： IN   :sourceList    CAbbrコレクション(V2)
        '
        '戻り値：   CAbbrコレクション(V6.3)
        '
        '機能説明： 
        '
        '備考:
        '*************************************************************************************************
        Public Shared Function CreateCollection( _
                                           ByVal sourceList As _
                                           DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection _
                                           ) As v4.DataObjectV63.Device.Address.CAbbrCollection

            ' No destination list is involved. Each stage takes the previous stage's collection as
            ' its only argument, starting from the innermost call.
            Return DataConvertV63.UnityToUnity.V30toV63.Address.CAbbr.CreateCollection( _
                   DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                   DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))

        End Function
        '*************************************************************************************************
        '機能： 一覧設定のコレクションを移動する
        '
        '引数： IN   :sourceList    CAbbrコレクション(V2)
        '       OUT  :destList      CAbbrコレクション(V6.3)
        '       IN   :intStartIndex     移動元一覧の開始インデックス
        '
        '戻り値：   長さ
        '
        '機能説明： 
        '
        '備考:
        '*************************************************************************************************
        Public Shared Function MoveCollection( _
                                              ByVal sourceList As _
                                            DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                              ByRef destList As _
                                            DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer _
                                         ) As Integer

            '-------------------
            'V23
            Dim destListV30 As v3.DataObjectV30.Device.Address.CAbbrCollection = _
            DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
            DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))

            '-------------------
            'V30
            Return DataConvertV63.UnityToUnity.V30toV63.Address.CAbbr.MoveCollection( _
                   destListV30, destList, intStartIndex)

        End Function
        '*************************************************************************************************
        '機能： 一覧設定のコレクションの要素を設定する
        '
        '引数： IN   :source    CAbbr(V2)
        '       IN  :dest      CAbbr(V6.3)
        '       
        '戻り値：   CAbbr(V6.3)
        '
        '機能説明： 
        '
        '備考:
        '*************************************************************************************************
        Public Shared Function ConvertItem( _
                                           ByVal source As _
                                           DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, _
                                           ByRef dest As _
                                           DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr _
                                           ) As v4.DataObjectV63.Device.Address.CAbbr
            ' sourceOrg holds the same argument under another name and is the value fed into the
            ' first stage.
            Dim sourceOrg As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr = source
            ' The stages take different arguments. The V2.0-to-V2.3 stage takes only the source,
            ' and the V2.3-to-V3.0 stage gets Nothing as its destination. Only the V3.0-to-V6.3
            ' stage gets the caller's dest, which is ByRef here and passed straight through; the
            ' value to use is the one returned.
            Return DataConvertV63.UnityToUnity.V30toV63.Address.CAbbr.ConvertItem(DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
                                                                           DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem( _
                                                                           sourceOrg), Nothing), dest)

        End Function

    End Class
End Namespace
