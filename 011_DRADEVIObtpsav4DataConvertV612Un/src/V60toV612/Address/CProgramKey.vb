Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V60toV612.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address

Namespace V60toV612.Address
    ''' <summary>
    ''' <para>ProgramKey converter for model version 6.12</para>
    ''' </summary>
    Public Class CProgramKey

        ''' <summary>
        ''' Copy from objectV60 to objectV612
        ''' </summary>
        ''' <param name="sourceList">target of copy from (ProgramKeyCollection)</param>
        ''' <returns>destination of datas (ProgramKeyCollection)</returns>
        Public Shared Function Convert(sourceList As bt.psa.v4.DataObjectV60.Device.Address.CProgramKeyCollection) As bt.psa.v4.DataObjectV612.Device.Address.CProgramKeyCollection

            '  define local variables
            Dim dest As New bt.psa.v4.DataObjectV612.Device.Address.CProgramKeyCollection

            ' Every key is converted in source order; an empty source gives an empty collection.
            For Each item As bt.psa.v4.DataObjectV60.Device.Address.CProgramKey In sourceList
                dest.Add(Convert(item))
            Next

            Return dest

        End Function

        ''' <summary>
        ''' Copy from objectV60 to objectV612
        ''' </summary>
        ''' <param name="source">target of copy from (ProgramKey)</param>
        ''' <returns>destination of datas (ProgramKey)</returns>
        Public Shared Function Convert(source As bt.psa.v4.DataObjectV60.Device.Address.CProgramKey) As bt.psa.v4.DataObjectV612.Device.Address.CProgramKey

            '  define local variables
            Dim objDest As Object
            Dim dest As New bt.psa.v4.DataObjectV612.Device.Address.CProgramKey
            ' Defaults are set first, so properties that Transfer does not fill keep their default
            ' values.
            dest.SetDefault(True)

            '  execute CTransferByReflection.Transfer()
            objDest = dest
            ' EditFlag is set after this call, so the mapped value is the one that remains.
            CTransferByReflection.Transfer(source, objDest)

            '  set EditFlag
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class
End Namespace
