' Converts V55 program keys into V611 ones, producing exactly one output per input in the same
' order. Each key is first set to V611 defaults and then filled by a reflection-based property
' transfer. Its edit flag is then set through GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V55toV611.Common.CCommon

Namespace V55toV611.Address

''' <summary>
''' ProgramKeyV51以降追加
''' </summary>
''' <remarks></remarks>
Public Class CProgramKey

    ''' <summary>
    '''  プログラムキーのバージョン変換
    ''' </summary>
    ''' <param name="sourceList">変換元ProgramKeyコレクション</param>
    ''' <returns>変換後ProgramKeyコレクション</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CProgramKeyCollection) As DataObjectV611.Device.Address.CProgramKeyCollection
        ' 変数宣言
        Dim destList As New DataObjectV611.Device.Address.CProgramKeyCollection

        For Each source As DataObjectV55.Device.Address.CProgramKey In sourceList
            destList.Add(Convert(source))
        Next

        ' 戻り値
        Return destList
    End Function

    ''' <summary>
    ''' プログラムキーのバージョン変換
    ''' </summary>
    ''' <param name="source">変換元CProgramKey</param>
    ''' <returns>変換後CProgramKey</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CProgramKey) As DataObjectV611.Device.Address.CProgramKey
        ' 変数宣言
        Dim dest As New DataObjectV611.Device.Address.CProgramKey

        ' Defaults come first, so any V611 property that has no counterpart in the source keeps
        ' its default value.
        dest.SetDefault(True)

        ' EditFlag is set again after this transfer, so the result's flag always comes from
        ' GetEditFlag.
        CTransferByReflection.Transfer(source, CObj(dest))

        ' 追加・編集・削除フラグの変更
        dest.EditFlag = GetEditFlag(source.EditFlag)

        ' 戻り値
        Return dest
    End Function

End Class
End Namespace
