Option Strict On
Option Explicit On
Option Compare Binary

Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V23toV63.Address
    Public Class CAbbr
        ''=============================================================================
        ''/**
        '' * @brief   CAbbrCollectionの生成
        '' * @param   [in]CAbbrCollection
        '' * @return  作成したCAbbrCollection
        '' */
        Public Shared Function CreateCollection( _
             ByVal sourceList As V2.DataObjectV23.Device.Address.CAbbrCollection _
            ) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection
            ' The V3.0 collection exists only as the argument to the second stage, which builds
            ' the returned V6.3 collection.
            Return V30toV63.Address.CAbbr.CreateCollection( _
                V3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                    sourceList _
                        ) _
                )
        End Function

        ''=============================================================================
        ''/**
        '' * @brief   CAbbrCollectionの移動
        '' * @param   [in]CAbbrCollection
        '' * @return  V30toV63変換の戻り値
        '' */
        Public Shared Function MoveCollection( _
             ByVal sourceList As V2.DataObjectV23.Device.Address.CAbbrCollection _
            , ByRef destList As V4.DataObjectV63.Device.Address.CAbbrCollection _
            , ByVal intStartIndex As Integer _
            ) As Integer
            ' The whole source is converted to V3.0 here, before destList is touched, so a failure
            ' in this step leaves destList unchanged.
            Dim src As V3.DataObjectV30.Device.Address.CAbbrCollection = V3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
            ' destList and intStartIndex go unchanged to the second stage, whose Integer result is
            ' returned.
            Return V30toV63.Address.CAbbr.MoveCollection(src, destList, intStartIndex)
        End Function
        ''=============================================================================
        ''/**
        '' * @brief   CAbbrの変換
        '' * @param   [in]CAbbr
        '' * @return  変換後CAbbr
        '' */
        Public Shared Function ConvertItem( _
             ByVal source As V2.DataObjectV23.Device.Address.CAbbr _
            , ByRef dest As V4.DataObjectV63.Device.Address.CAbbr _
            ) As V4.DataObjectV63.Device.Address.CAbbr
            Dim _source = source
            ' The first stage gets Nothing as its destination; the caller's dest is offered only
            ' to the V6.3 stage.
            Return V30toV63.Address.CAbbr.ConvertItem( _
                V3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
                        _source, Nothing _
                                    ) _
                            , dest _
                )
        End Function
    End Class
End Namespace
