' Converts V401 program-key entries into V72 ones, singly or as a whole collection. The collection
' overload converts every entry, in order, through the single-entry overload. That overload builds
' a V72 object from defaults, copies matching data with CTransferByReflection.Transfer and then
' sets the edit flag from Common.CCommon.GetEditFlag.
Namespace V401toV72.Address

    ''' --------------------------------------------------------------------
    ''' <summary>
    '''     ProgramKeyクラス</summary>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------
    Public Class CProgramKey

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     指定されたProgramKeyコレクションの内容を変換して返す</summary>
        ''' <param name="sourceList">[IN]変換したいProgramKeyコレクション</param>
        ''' <returns>変換したProgramKeyコレクション</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------
        Public Shared Function Convert( _
                    ByVal sourceList As DataObjectV401.Device.Address.CProgramKeyCollection) _
                                                        As DataObjectV72.Device.Address.CProgramKeyCollection

            ' No entry is skipped, and an empty source yields an empty collection.
            Dim returnValue As New DataObjectV72.Device.Address.CProgramKeyCollection()

            For Each source As DataObjectV401.Device.Address.CProgramKey In sourceList
                returnValue.Add(Convert(source))
            Next

            Return returnValue
        End Function

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     指定されたProgramKeyの内容を変換して返す</summary>
        ''' <param name="source">[IN]変換したいProgramKey</param>
        ''' <returns>変換したProgramKey</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------
        Public Shared Function Convert( _
                    ByVal source As DataObjectV401.Device.Address.CProgramKey) _
                                                       As DataObjectV72.Device.Address.CProgramKey

            ' 構造体変換用オブジェクトを作成する
            Dim returnValue As New DataObjectV72.Device.Address.CProgramKey()

            ' SetDefault runs before the transfer so that V72 properties the transfer leaves unset
            ' keep their defaults. The edit flag is assigned after the transfer, so the mapped
            ' value is the one returned.
            returnValue.SetDefault(True)
            ' データコピー
            CTransferByReflection.Transfer(source, CType(returnValue, Object))

            ' 編集状態フラグ
            returnValue.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return returnValue
        End Function

    End Class
End Namespace
