Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V63toV66.Common

Namespace V63toV66.Address
    ''' <summary>
    ''' Moves V63 program keys to V66. Every entry is converted, and the source order is kept.
    ''' </summary>
    Public Class CProgramKey

#Region "Convert(...)"
        ''' <summary>Convert CProgramKeyCollection from V63 to V66</summary>
        ''' <param name="sourceList">Unity dataObject for V63. type V63.Address.CProgramKeyCollection</param>
        ''' <returns>Unity dataOBject for V66. type CProgramKeyCollection</returns> 
        ''' <remarks></remarks>
        Public Shared Function Convert( _
                ByVal sourceList As DataObjectV63.Device.Address.CProgramKeyCollection) _
                            As DataObjectV66.Device.Address.CProgramKeyCollection
            'create CProgramKeyCollection V66
            Dim destList As DataObjectV66.Device.Address.CProgramKeyCollection
            destList = New DataObjectV66.Device.Address.CProgramKeyCollection

            ' Convert from V63 to V66.
            For Each cProgramKeyV63 As DataObjectV63.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(cProgramKeyV63))
            Next 'cProgramKeyV63

            Return destList

        End Function 'Convert

        ''' <summary>Convert CProgramKey from V63 to V66</summary>
        ''' <param name="source">Unity dataObject for V63. type V63.Address.CProgramKey</param>
        ''' <returns>Unity dataOBject for V66. type CProgramKey</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV63.Device.Address.CProgramKey) _
                            As DataObjectV66.Device.Address.CProgramKey
            'create CProgramKey V66
            Dim destProgramKey As DataObjectV66.Device.Address.CProgramKey
            destProgramKey = New DataObjectV66.Device.Address.CProgramKey

            'Set Default 
            destProgramKey.SetDefault(True)

            Call CTransferByReflection.Transfer(source, CObj(destProgramKey))
            ' Set after the transfer so the converted flag replaces whatever the transfer left
            ' there.
            destProgramKey.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return destProgramKey

        End Function 'Convert
#End Region 'Convert(...)

    End Class
End Namespace
