' Converts V53 program key entries and collections to V32 ones. Each item is defaulted, filled by
' reflection from the source, and then given an edit flag mapped through CCommon.GetEditFlag; the
' collection overload does this for every entry, keeping order and count.
Imports System
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV32.Common
Namespace V53toV32.Address

Public Class CProgramKey

#Region "= 機能 ="

    Public Overloads Shared Function Convert(ByVal sourceList As v4.DataObjectV53.Device.Address.CProgramKeyCollection) As v3.DataObjectV32.Device.Address.CProgramKeyCollection
        'コレクションオブジェクトの生成
        Dim destList As New v3.DataObjectV32.Device.Address.CProgramKeyCollection

        For Each source As v4.DataObjectV53.Device.Address.CProgramKey In sourceList
            destList.Add(Convert(source))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' 型変換する(V53toV32)
    ''' </summary>
    ''' <param name="source">D53オブジェクト</param>
    ''' <returns>V32オブジェクト</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function Convert(ByVal source As v4.DataObjectV53.Device.Address.CProgramKey) As v3.DataObjectV32.Device.Address.CProgramKey
        'コレクションオブジェクトの生成
        Dim dest As New v3.DataObjectV32.Device.Address.CProgramKey
        ' Defaults come first so members the reflection copy cannot match still hold defined
        ' values; the EditFlag assignment after the transfer then overrides any copied flag.
        dest.SetDefault(True)
        '値コピー
        CTransferByReflection.Transfer(source, CObj(dest))
        '編集フラグ変換
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function
#End Region
End Class
End Namespace
