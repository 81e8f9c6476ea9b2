' Converts program key entries from V612 to V60 objects. The collection overload converts each
' entry in order without filtering. The item overload defaults a new V60 object, copies members
' from the source by reflection, then sets the edit flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common

Imports DefDataObj60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address
Imports DefDataObj = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address

Namespace V612toV60.Address
Public Class CProgramKey

#Region "Public Method(メソッド)ー[Public Function]ー"
#Region "Convert Method"

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   指定の CProgramKeyCollection 型オブジェクトを簡素化した上で、指定されたデータ構造のCProgramKeyCollection 型オブジェクトを返す
    '''   簡素化にてNOT_USE状態のデータは削除される
    ''' </summary>
    ''' <param name="sourceList">[IN]変換元のCProgramKeyCollection 型オブジェクト</param>
    ''' <returns>変換先のCProgramKeyCollection 型オブジェクト</returns>
    ''' --------------------------------------------------------------------------------
    Public Shared Function Convert(ByVal sourceList As DefDataObj.CProgramKeyCollection) As DefDataObj60.CProgramKeyCollection

        Dim destList As New DefDataObj60.CProgramKeyCollection
        For Each item As DefDataObj.CProgramKey In sourceList
            ' One V60 entry is added per source entry, and an empty source gives an empty
            ' collection.
            destList.Add(Convert(item))
        Next

        Return destList

    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   指定の CProgramKey 型オブジェクトを元に、指定されたデータ構造のCProgramKey 型オブジェクトを返す
    ''' </summary>
    ''' <param name="source">[IN]変換元のCProgramKey 型オブジェクト</param>
    ''' <returns>変換先のCProgramKey 型オブジェクト</returns>
    ''' --------------------------------------------------------------------------------
    Public Shared Function Convert(ByVal source As DefDataObj.CProgramKey) As DefDataObj60.CProgramKey

        '-- 変換先を生成しておく。
        Dim dest As New DefDataObj60.CProgramKey
        dest.SetDefault(True)

        ' Runs after SetDefault(True). Values the transfer copies override what SetDefault set,
        ' and members it skips keep those values.
        CTransferByReflection.Transfer(source, CType(dest, Object))

        ' Assigned after the transfer, so GetEditFlag's result replaces whatever EditFlag the
        ' transfer produced.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

#End Region

#End Region

End Class
End Namespace
