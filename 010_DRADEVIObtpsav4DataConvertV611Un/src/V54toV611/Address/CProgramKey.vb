' Converts V54 program-key entries to V611, singly or as a whole collection kept in source order.
' Each item is a fresh V611 object reset by SetDefault(True). It is filled by
' CTransferByReflection.Transfer through an Object-typed variable referring to the same object,
' then given an EditFlag mapped by CCommon.GetEditFlag. That flag is set after Transfer, so it
' overrides anything Transfer wrote there.
Option Strict On

Imports System

Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V54toV611.Common
Imports KmV61 = DRADEVIO.bt.psa.v4.dataObjectV611
Imports KmV54 = DRADEVIO.bt.psa.v4.dataObjectV54

Namespace V54toV611.Address
    Public Class CProgramKey
        ''' <summary>
        '''変換処理(複数アイテム用)
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As KmV54.Device.Address.CProgramKeyCollection _
                                    ) As KmV61.Device.Address.CProgramKeyCollection

            ' An empty source collection gives an empty collection rather than Nothing.
            Dim destList As New KmV61.Device.Address.CProgramKeyCollection

            For Each source As KmV54.Device.Address.CProgramKey In sourceList
                '各アイテムを１件変換する
                destList.Add(Convert(source))
            Next
            Return destList

        End Function

        ''' <summary>
        ''' バージョンアップ時のアイテムごとに変換処理
        ''' </summary>
        Public Shared Function Convert( _
                    ByVal source As KmV54.Device.Address.CProgramKey _
                                ) As KmV61.Device.Address.CProgramKey
            Dim objDest As Object
            Dim dest As New KmV61.Device.Address.CProgramKey
            ' クラスの初期化
            dest.SetDefault(True)

            objDest = dest
            CTransferByReflection.Transfer(source, objDest)

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
