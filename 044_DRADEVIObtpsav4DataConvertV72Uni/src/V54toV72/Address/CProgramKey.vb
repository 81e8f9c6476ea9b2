' Converts V54 program-key entries into V72 ones, either one at a time or as a whole collection in
' source order. Each item starts from SetDefault(True), receives the source values through
' CTransferByReflection.Transfer, and then gets its edit flag from Common.CCommon.GetEditFlag.
Option Strict On
Option Explicit On

Namespace V54toV72.Address

    Public Class CProgramKey
        ''' <summary>
        ''' 投入されたコレクションの全アイテムを変換する。
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(sourceList As DataObjectV54.Device.Address.CProgramKeyCollection) As DataObjectV72.Device.Address.CProgramKeyCollection
            Dim result As New DataObjectV72.Device.Address.CProgramKeyCollection
            For Each oldItem As DataObjectV54.Device.Address.CProgramKey In sourceList
                result.Add(Convert(oldItem))
            Next

            Return result
        End Function

        ''' <summary>
        ''' 単一のアイテムを変換する。
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(source As DataObjectV54.Device.Address.CProgramKey) As DataObjectV72.Device.Address.CProgramKey
            Dim result As New DataObjectV72.Device.Address.CProgramKey
            ' The order matters: defaults first, then the reflection copy, then the edit flag, so
            ' that values the transfer does not set keep their defaults and the mapped flag is the
            ' one that remains.
            result.SetDefault(True)

            Call CTransferByReflection.Transfer(source, CObj(result))

            '編集フラグの変換 2012/02/14
            result.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return result
        End Function

    End Class
End Namespace
