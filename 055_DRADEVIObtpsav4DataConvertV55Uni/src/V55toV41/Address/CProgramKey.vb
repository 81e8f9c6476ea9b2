' Converts V55 program-key entries into V41 ones, either singly or as a collection that keeps
' every entry in source order. Each target is put into its default state with SetDefault(True) and
' then filled from the source by CTransferByReflection. Last, it is given an edit flag mapped
' through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.Common.SharedData
Imports DRADEVIO.bt.psa.v4.Common.Function.Conversion

Namespace V55toV41.Address

#Region " Address.CProgramKey Class "

    Public Class CProgramKey

        ''' <summary>
        ''' ProgramKeyコレクションを変換します。
        ''' </summary>
        ''' <param name="sourceList">変換元ProgramKeyコレクション</param>
        ''' <returns>変換後ProgramKeyコレクション</returns>
        Public Shared Function Convert( _
                    ByVal sourceList As v4.DataObjectV55.Device.Address.CProgramKeyCollection) _
                            As v4.DataObjectV41.Device.Address.CProgramKeyCollection

            Dim dest As New v4.DataObjectV41.Device.Address.CProgramKeyCollection()
            Dim src As v4.DataObjectV55.Device.Address.CProgramKey
            For Each src In sourceList
                dest.Add(Convert(src))
            Next

            Return dest
        End Function

        ''' <summary>
        ''' ProgramKeyを変換します。
        ''' </summary>
        ''' <param name="source">変換元ProgramKey</param>
        ''' <returns>変換後ProgramKey</returns>
        ''' <remarks>変換後インスタンスは内部で生成します。</remarks>
        Public Shared Function Convert(ByVal source As v4.DataObjectV55.Device.Address.CProgramKey) _
            As v4.DataObjectV41.Device.Address.CProgramKey

            Dim objDest As Object
            Dim dest As New v4.DataObjectV41.Device.Address.CProgramKey
            dest.SetDefault(True)
            ' objDest refers to the same object as dest, so whatever Transfer writes into that
            ' object is visible through dest. Assigning a different object to objDest would not
            ' change dest.
            objDest = dest
            CTransferByReflection.Transfer(source, objDest)
            ' Set after the transfer, so the mapped flag overrides any value the transfer copied.
            dest.EditFlag = v4.DataConvertV55.UnityToUnity.V55toV41.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class

#End Region

End Namespace
