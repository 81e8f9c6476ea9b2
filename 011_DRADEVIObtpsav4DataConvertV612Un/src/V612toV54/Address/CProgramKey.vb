' Converts V612 CProgramKey entries and collections to V54 without naming any field. Each new V54
' object gets its defaults, members with matching names are copied by reflection, and the edit
' flag is mapped last. The collection overload converts every entry in order with no filtering, so
' an empty source gives an empty collection.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV54.Common

Namespace V612toV54.Address

    Public Class CProgramKey

        '=========================================================================
        ''' <summary>
        ''' 機種変換を行います
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        '''<create>2014/07/30</create>
        '''<update></update>
        '=========================================================================
        Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CProgramKeyCollection) As DataObjectV54.Device.Address.CProgramKeyCollection

            Dim _return As New DataObjectV54.Device.Address.CProgramKeyCollection

            For Each _source As DataObjectV612.Device.Address.CProgramKey In sourceList
                _return.Add(CProgramKey.Convert(_source))
            Next

            Return _return

        End Function

        '=========================================================================
        ''' <summary>
        ''' 機種変換を行います(単体)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        '''<create>2014/07/30</create>
        '''<update></update>
        '=========================================================================
        Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CProgramKey) As DataObjectV54.Device.Address.CProgramKey

            Dim _dest As Object
            Dim _return As New DataObjectV54.Device.Address.CProgramKey
            ' Defaults are set first, so members that the reflection copy does not reach keep
            ' their V54 default values.
            _return.SetDefault(True)

            _dest = _return
            CTransferByReflection.Transfer(source, _dest)
            ' This is assigned after the transfer, so the mapped V54 flag replaces any value
            ' copied by name.
            _return.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return _return

        End Function

    End Class

End Namespace
