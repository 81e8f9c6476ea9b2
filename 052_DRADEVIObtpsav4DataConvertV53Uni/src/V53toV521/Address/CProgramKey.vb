' Converts V53 program-key entries into V521 ones, one at a time or as a whole collection in its
' original order. Each item is created, reset by SetDefault(True), and filled through
' CTransferByReflection.Transfer. It then receives the edit flag mapped by
' Common.CCommon.GetEditFlag; setting the flag last means the mapped value replaces anything the
' transfer copied.
Imports System

Namespace V53toV521.Address
    Public Class CProgramKey
        ''' <summary>
        ''' CProgramKeyCollection クラスを新バージョンに変換するメソッド
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CProgramKeyCollection) As DataObjectV521.Device.Address.CProgramKeyCollection
            Dim aList As New DataObjectV521.Device.Address.CProgramKeyCollection

            For Each source As DataObjectV53.Device.Address.CProgramKey In sourceList
                aList.Add(Convert(source))
            Next
            Return aList
        End Function

        ''' <summary>
        ''' CProgramKey クラスを新バージョンに変換するメソッド
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CProgramKey) As DataObjectV521.Device.Address.CProgramKey
            Convert = New DataObjectV521.Device.Address.CProgramKey
            '共通プロパティの状態を継承、初期化しておく 
            Convert.SetDefault(True)

            '変更がある場合はリフレクションを用いて変更前、変更後のプロパティ差異を自動抽出する
            CTransferByReflection.Transfer(source, CType(Convert, Object))

            Convert.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        End Function
    End Class
End Namespace
