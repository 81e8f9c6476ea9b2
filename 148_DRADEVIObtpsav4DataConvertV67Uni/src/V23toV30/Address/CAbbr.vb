' Offers V23-to-V30 conversion of CAbbr collections, moves into an existing collection, and single
' items. Each method forwards its arguments unchanged to the same-named method of the
' DataConvertV30 library and returns that result. The ConvV30 alias names the DataConvertV30
' namespace, not this project's own V23toV30 namespace, so each call reaches that library's class
' rather than recursing into this one.
Imports K = DRADEVIO.bt.psa.v4.DataObjectV67
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V67 = DRADEVIO.bt.psa.v4.DataObjectV67
Imports ConvV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V23toV30.Address
    Public Class CAbbr

        '*****************************************************************************
        '関数名      ：CreateCollection
        '関数機能    ：リストの作成用
        '入力        ：sourceList  - データリスト
        '戻り        ：作成したデータリスト
        '*****************************************************************************
        Public Overloads Shared Function CreateCollection(ByVal sourceList As V23.Device.Address.CAbbrCollection) As V30.Device.Address.CAbbrCollection

            ' No conversion happens here: the returned V30 collection is exactly what the library
            ' call produces from the V23 collection.
            Return ConvV30.V23toV30.Address.CAbbr.CreateCollection(sourceList)

        End Function


        '*****************************************************************************
        '関数名      ：MoveCollection
        '関数機能    ：リストの作成用
        '入力        ：sourceList  - データリスト
        '戻り        ：作成したデータリスト
        '*****************************************************************************
        Public Overloads Shared Function MoveCollection(ByVal sourceList As V23.Device.Address.CAbbrCollection,
                                      ByRef destList As V30.Device.Address.CAbbrCollection,
                                      ByVal intStartIndex As Integer) As Integer

            ' destList and intStartIndex are passed straight through, and the Integer the library
            ' returns is returned unchanged.
            Return ConvV30.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

        End Function


        '*****************************************************************************
        '関数名      ：ConvertItem
        '関数機能    ：ItemをV23からV30へ変換する
        '入力        ：source  - 旧設定
        '              dest    - 新設定（既存設定がある場合）
        '戻り        ：V30Object - 作成した設定
        '*****************************************************************************
        Public Overloads Shared Function ConvertItem(ByVal source As V23.Device.Address.CAbbr,
                                   ByRef dest As V30.Device.Address.CAbbr) As V30.Device.Address.CAbbr

            ' The caller's dest goes straight to the library method; this class holds no
            ' V23-to-V30 logic of its own.
            Return ConvV30.V23toV30.Address.CAbbr.ConvertItem(source, dest)

        End Function

    End Class
End Namespace
