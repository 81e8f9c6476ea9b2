#Region "Imports"

Imports CONVERTV23_V401_Address = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV23.Address

#End Region

Namespace V401toV23.Address

#Region "Class CAbbr"
    ''' <summary>
    ''' Converts V401 address shortcuts to the DataObjectV23 types under v2, not to v2.DataObject as
    ''' the V401toV20 class does. Every call forwards to CONVERTV23_V401_Address.CAbbr. Types are
    ''' written out in full because this file imports no data-object namespace.
    ''' </summary>
    Public Class CAbbr

#Region "Create"

        '----------------------------------------------------------------------------------------------
        'メソッド名 : CAbbr.CreateCollection()
        '機能：CAbbrコレクションの生成
        'メソッド
        'パラメータ：CAbbrコレクション            sourcelist  生成元リスト
        '戻り値　：CAbbrコレクション  生成したリストコレクション
        '例　　　: list = CAbbr.CreateCollection(sourcelist)
        '特記事項：
        '----------------------------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
            ' The returned collection is the DataObjectV23 type, produced entirely by the callee.
            Return CONVERTV23_V401_Address.CAbbr.CreateCollection(sourceList)
        End Function

#End Region

#Region "Move"
        '----------------------------------------------------------------------------------------------
        'メソッド名 : CAbbr.MoveCollection()
        '機能：CAbbrコレクションの変換
        'メソッド
        'パラメータ：CAbbrコレクション              sourcelist  変換元リスト
        '            ByRef CAbbrコレクション        destlist    返り値となるリスト
        '            Integer         intStartIndex 変換先のスタートインデックス（コーピー時使用)
        '戻り値　：Integer　      intTotalCount  変換後の総数　
        '例　　　: intTotalCount = CAbbr.MoveCollection(sourcelist, destlist, intStartIndex)
        '特記事項：
        '----------------------------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef, so a list the callee creates or replaces is what the caller holds
            ' afterwards. No bounds check on intStartIndex is made here.
            Return CONVERTV23_V401_Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function
#End Region

#Region "ConvertItem"

        '----------------------------------------------------------------------------------------------
        'メソッド名 : CAbbr.ConvertItem()
        '機能：単体変換処理
        'メソッド
        'パラメータ：CAbbr source  変換元
        '            ByRef CAbbr dest　　変換先
        '戻り値　：CAbbr dest   変換後CAbbr
        '例　　　: dest = CAbbr.ConvertItem(send,dest)
        '特記事項:
        '----------------------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
            ' dest is ByRef, so a substituted instance reaches the caller as well as coming back
            ' as the return value.
            Return CONVERTV23_V401_Address.CAbbr.ConvertItem(source, dest)
        End Function

#End Region

    End Class
#End Region

End Namespace
