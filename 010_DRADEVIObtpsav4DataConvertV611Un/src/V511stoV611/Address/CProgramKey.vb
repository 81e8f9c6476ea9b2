' Converts ProgramKey entries from the V511s device model to the V611 one, either singly or as a
' collection in source order. Each item is given defaults, filled by the reflection-based
' transfer, and then given the edit flag mapped from the source.
Imports Device = DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Imports [Object] = DRADEVIO.bt.psa.v4.DataObjectV611.Device

Namespace V511stoV611.Address

    ''' <summary>
    ''' ProgramKeyのデータ変換を行います。
    ''' </summary>
    Public Class CProgramKey

        ''' <summary>
        ''' ProgramKeyコレクションオブジェクトのデータ変換を行います。
        ''' </summary>
        ''' <param name="sourceList">ProgramKeyコレクションオブジェクト</param>
        ''' <returns>ProgramKeyコレクションオブジェクト</returns>
        Public Shared Function Convert(ByVal sourceList As Device.Address.CProgramKeyCollection) As [Object].Address.CProgramKeyCollection

            Dim dest As New [Object].Address.CProgramKeyCollection()

            For Each Source As Device.Address.CProgramKey In sourceList
                dest.Add(Convert(Source))
            Next

            Convert = dest

        End Function

        ''' <summary>
        ''' ProgramKeyのデータ変換を行います。
        ''' </summary>
        ''' <param name="Source">ProgramKey(コンバート元)</param>
        ''' <returns>ProgramKey(コンバート先)</returns>
        Public Shared Function Convert(ByVal Source As Device.Address.CProgramKey) As [Object].Address.CProgramKey

            Dim dest As New [Object].Address.CProgramKey()

            ' Defaults come before Transfer, so values the transfer copies are the ones left on
            ' dest.
            dest.SetDefault(True)

            Call CTransferByReflection.Transfer(Source, dest)

            ' Set after Transfer, so the mapped flag wins over any value the reflection copy
            ' wrote.
            dest.EditFlag = Common.CCommon.GetEditFlag(Source.EditFlag)

            Convert = dest

        End Function

    End Class

End Namespace
