' Converts V53 program key entries into V511s entries, for a whole collection or a single entry.
' Each entry starts from a defaulted V511s object, is filled by reflection from the source, and
' then gets its edit flag mapped through CCommon.GetEditFlag; the flag is set last so the mapped
' value wins over whatever the transfer copied.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V53tov511s.Address
    Public Class CProgramKey

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        '''     CProgramKeyCollection オブジェクトのデータを変換して別の CProgramKeyCollection
        '''     オブジェクトに移します。
        ''' </summary>
        ''' <param name="sourceList">
        '''     データ変換元の CProgramKeyCollection オブジェクト
        ''' </param>
        ''' <returns>
        '''     データ変換先の CProgramKeyCollection オブジェクト
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        '''     2005/20/11  新規作成
        ''' </history>
        ''' --------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CProgramKeyCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CProgramKeyCollection
            Dim source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey

            With sourceList
                ' Every entry is converted in source order, with no filtering; an empty source
                ' gives an empty collection.
                For Each source In sourceList
                    destList.Add(Convert(source))
                Next
            End With
            Return destList
        End Function

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        '''     CProgramKey オブジェクトのデータを変換して別の CProgramKey オブジェクトに
        '''     移します。
        ''' </summary>
        ''' <param name="source">
        '''     データ変換元の CProgramKey オブジェクト
        ''' </param>
        ''' <returns>
        '''     データ変換先の CProgramKey オブジェクト
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        '''     2005/20/11  新規作成
        ''' </history>
        ''' --------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CProgramKey
            Dim objDest As Object
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CProgramKey

            ' Defaults come first so members the transfer does not set keep their default values.
            dest.SetDefault(True)
            ' objDest and dest refer to the same instance, so what Transfer writes through objDest
            ' is seen through dest.
            objDest = dest
            CTransferByReflection.Transfer(source, objDest)
            ' Set after the transfer so the mapped flag is the final value.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53tov511s.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
