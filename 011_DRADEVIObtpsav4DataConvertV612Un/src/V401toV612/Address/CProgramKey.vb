' Converts V401 program keys to V612, either one at a time or as a collection. Each key gets V612
' defaults, then the reflection transfer from the source, then EditFlag mapped through
' CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V401toV612.Common
Namespace V401toV612.Address

''' <summary>
''' プログラムキー（Device）の変換を定義します
''' </summary>
''' <remarks></remarks>
Public Class CProgramKey

    ''' <summary>
    ''' CProgramKeyコレクションへの変換
    ''' </summary>
    ''' <param name="sourceList">プログラムキーコレクション</param>
    ''' <returns>プログラムキーコレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV401.Device.Address.CProgramKeyCollection) As DataObjectV612.Device.Address.CProgramKeyCollection

        Dim destList As New DataObjectV612.Device.Address.CProgramKeyCollection

        For Each sourceProgramKey As DataObjectV401.Device.Address.CProgramKey In sourceList
            ' Every entry is converted, so the result keeps the source order and count.
            destList.Add(Convert(sourceProgramKey))
        Next

        Return destList

    End Function

    ''' <summary>
    ''' CProgramKeyオブジェクトへの変換
    ''' </summary>
    ''' <param name="source">移動元CProgramKeyオブジェクト</param>
    ''' <returns>プログラムキー</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV401.Device.Address.CProgramKey) As DataObjectV612.Device.Address.CProgramKey
        Dim dest As New DataObjectV612.Device.Address.CProgramKey
        ' Defaults come first so the transfer writes over them. EditFlag is set after the
        ' transfer, so the mapped value is the one that is kept.
        dest.SetDefault(True)

        'リフレクション
        CTransferByReflection.Transfer(source, CObj(dest))

        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

End Class

End Namespace
