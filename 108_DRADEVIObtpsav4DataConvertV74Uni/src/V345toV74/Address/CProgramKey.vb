' Converts V345 program-key entries, and lists of them, into V74 ones. The list overload calls the
' single-item overload once per entry, in order. The single-item overload defaults the new object,
' lets CTransferByReflection copy the source into it, then assigns the mapped edit flag.
Imports CTransferByReflection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V345toV74.Common.CTransferByReflection

Namespace V345toV74.Address

    Public Class CProgramKey
        '''<summary>
        '''
        '''   [Convert]
        '''    Convert DataObjectV345.Device.Address. to DataObjectV74.Device.Address.
        ''' </summary>
        ''' <param name="sourceList">[in] Object from</param>
        ''' <returns>[out] </returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV345.Device.Address.CProgramKeyCollection) As DataObjectV74.Device.Address.CProgramKeyCollection
            Dim ret As New DataObjectV74.Device.Address.CProgramKeyCollection

            For Each sAbbr As DataObjectV345.Device.Address.CProgramKey In sourceList
                ret.Add(Convert(sAbbr))
            Next

            Return ret

        End Function

        '''<summary>
        '''
        '''   [Convert]
        '''    Convert DataObjectV345.Device.Address. to DataObjectV74.Device.Address.
        ''' </summary>
        ''' <param name="source">[in] Object from</param>
        ''' <returns>[out] </returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV345.Device.Address.CProgramKey) As DataObjectV74.Device.Address.CProgramKey
            Dim dest As New DataObjectV74.Device.Address.CProgramKey
            dest.SetDefault(True)

            ' Defaults are set before the transfer so the transfer writes over them, and EditFlag
            ' is assigned after it so the GetEditFlag mapping is the value that stays.
            CTransferByReflection.Transfer(source, DirectCast(dest, Object))

            '== Finish ==
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class

End Namespace
