' Converts V50 program key entries to V612, either singly or as a collection kept in source order
' with no filtering. Each entry is set to V612 defaults and filled from the source by
' CTransferByReflection. Its edit flag then comes from CCommon.GetEditFlag, which runs last and
' therefore replaces any value the transfer wrote.
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DestAbbr = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CProgramKey
Imports SourceAbbr = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey
Imports DestProgramKeyCollection = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CProgramKeyCollection
Imports SourceProgramKeyCollection = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKeyCollection

Namespace V50toV612.Address
    ''' <summary>
    '''   アドレス帳設定(PROGRAMKEY) CProgramKey クラス（V2.3)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey

        ''' <summary>
        '''   プログラムキー設定をCProgramKeyCollection型に設定する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As SourceProgramKeyCollection) As DestProgramKeyCollection
            Dim destList As New DestProgramKeyCollection
            ' An empty source collection yields an empty destination collection.
            For Each source As SourceAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        ''' <summary>
        '''   プログラムキー設定を CProgramKey 型の dest オブジェクトに代入する
        ''' </summary>
        ''' <param name="source">ソース</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As SourceAbbr) As DestAbbr
            Dim dest As New DestAbbr
            ' Defaults come first, so members the transfer leaves unset keep their V612 defaults.
            dest.SetDefault(True)
            Dim objDest As Object = dest
            CTransferByReflection.Transfer(source, objDest)
            ' Mapped after the transfer so the translated flag is the one kept.
            dest.EditFlag = V50toV612.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
