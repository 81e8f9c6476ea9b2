' Converts v5211 program keys into v3.2 program keys, one target per source entry and in source
' order. Each key starts from SetDefault(True), receives its members through
' CTransferByReflection.Transfer, and then gets its EditFlag mapped by CCommon.GetEditFlag,
' overwriting whatever the transfer set.
Imports PluginInterface

Imports DRADEVIO.bt.psa.v4.DataObjectV5211
Imports DRADEVIO.bt.psa.v3.DataObjectV32

Namespace v5211toV32.Address
    ''' <summary>
    ''' 複数のプログラムキークラスを変換する
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey

        ''' <summary>
        ''' 複数のプログラムキークラスを変換する
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV5211.Device.Address.CProgramKeyCollection) As v3.DataObjectV32.Device.Address.CProgramKeyCollection
            Dim destList As New v3.DataObjectV32.Device.Address.CProgramKeyCollection

            For Each item As v4.DataObjectV5211.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(item))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' プログラムキークラスを変換する
        ''' </summary>
        Public Shared Function Convert(ByVal source As v4.DataObjectV5211.Device.Address.CProgramKey) As v3.DataObjectV32.Device.Address.CProgramKey
            Dim destObject As Object
            Dim dest As New v3.DataObjectV32.Device.Address.CProgramKey

            dest.SetDefault(True)

            destObject = dest
            ' Runs after SetDefault(True), so target members it leaves untouched keep their
            ' defaults until the EditFlag assignment below.
            CTransferByReflection.Transfer(source, destObject)

            ' EditFlagは手動転記
            dest.EditFlag = v4.DataConvertv5211.UnityToUnity.v5211toV32.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
