' Converts V32 address-book abbreviation entries down to V20 by chaining the existing converters
' V32 to V30, V30 to V23 and V23 to V20, rather than mapping fields directly. Each step builds
' fresh intermediate objects. Only the final V23 to V20 call sees the caller's destination, so how
' V20 fields are filled is decided by that last converter.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports ConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace V32toV20.Address
	Public Class CAbbr

        '=========================================================
        'メソッド名		：createCollection()
        'メソッド概要	：CAbbrCollection Convert
        '					（集合用)
        'パラメータ		：sourceList	CAbbrコレクションオブジェクト				
        'Require		：
        'サンプル		：createCollection(sorceList)
        'ownerModule	：Convert
        'written date	：2008.7.22
        'special notes	：
        '=========================================================
        Public Shared Function CreateCollection( _
            ByVal sourceList As V32.Device.Address.CAbbrCollection) _
            As V20.Device.Address.CAbbrCollection

            Dim destList As V20.Device.Address.CAbbrCollection
            Dim destListV23 As V23.Device.Address.CAbbrCollection

            ' The whole source collection is converted to V30 and then to V23 first; the V23
            ' collection is what the V20 converter reads.
            destListV23 = V30toV23.Address.CAbbr.CreateCollection( _
                V32toV30.Address.CAbbr.CreateCollection(sourceList))

            destList = ConvertV23.V23toV20.Address.CAbbr.CreateCollection(destListV23)

            Return destList
        End Function

        '=========================================================
        'メソッド名		：MoveCollection()
        'メソッド概要	：CAbbrCollection Convert
        '					（落とし用）
        'パラメータ		：sourceList	CAbbrコレクションオブジェクト	
        '					ByRef destList	CAbbrコレクションオブジェクト			
        '					intStartIndex	データ落とし開始インデックス			
        'Require		：
        'サンプル		：count = moveCollection( sourceList,destList ,0 )
        'ownerModule	：Convert
        'written date	：2008.7.22
        'special notes	：
        '=========================================================
        Public Shared Function MoveCollection( _
            ByVal sourceList As V32.Device.Address.CAbbrCollection, _
            ByRef destList As V20.Device.Address.CAbbrCollection, _
            ByVal intStartIndex As Integer) _
            As Integer

            Dim destListV23 As V23.Device.Address.CAbbrCollection

            ' Every source entry is converted to V23 up front, including those before
            ' intStartIndex. The V23 to V20 MoveCollection then works on destList from
            ' intStartIndex, and its result is returned as is.
            destListV23 = V30toV23.Address.CAbbr.CreateCollection( _
                V32toV30.Address.CAbbr.CreateCollection(sourceList))

            Return ConvertV23.V23toV20.Address.CAbbr.MoveCollection( _
                destListV23, _
                destList, _
                intStartIndex)
        End Function

        '=========================================================
        '機能：Convert文を判定して実行する
        '引数：source	変換元オブジェクト
        '		 dest	変換先オブジェクト
        '戻値：変換先オブジェクト 
        '=========================================================
        Public Shared Function ConvertItem( _
            ByVal source As V32.Device.Address.CAbbr, _
            ByRef dest As V20.Device.Address.CAbbr) _
            As V20.Device.Address.CAbbr

            ' The inner calls get Nothing, so each intermediate version is a new object; dest is
            ' handed only to the last step.
            Return ConvertV23.V23toV20.Address.CAbbr.ConvertItem( _
                        V30toV23.Address.CAbbr.ConvertItem( _
                            V32toV30.Address.CAbbr.ConvertItem(source, Nothing), _
                            Nothing), _
                        dest)
        End Function
	End Class
End Namespace
