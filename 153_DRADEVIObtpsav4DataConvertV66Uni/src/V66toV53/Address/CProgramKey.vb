' Converts V66 program keys to V53: the list overload builds a new collection in source order, and
' each entry is a defaulted V53 object filled by reflection.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV53.Common

Namespace V66toV53.Address
Public Class CProgramKey

    ''' <summary>
    ''' V66プログラムキーコレクションをV53プログラムキーコレクションに変換する
    ''' </summary>
    ''' <param name="sourceList">変換元のV66プログラムキーコレクション</param>
    ''' <returns>変換済みのV53プログラムキーコレクション</returns>
    Overloads Public Shared Function Convert(ByVal sourceList As v4.DataObjectV66.Device.Address.CProgramKeyCollection) As v4.DataObjectV53.Device.Address.CProgramKeyCollection

        ' An empty source list yields an empty collection, not Nothing.
        Dim dest As New v4.DataObjectV53.Device.Address.CProgramKeyCollection
        For Each source As v4.DataObjectV66.Device.Address.CProgramKey In sourceList
            dest.Add(Convert(source))
        Next
        Return dest

    End Function

    ''' <summary>
    ''' V66プログラムキーをV53プログラムキーに変換する
    ''' </summary>
    ''' <param name="source">変換元のV66プログラムキー</param>
    ''' <returns>変換済みのV53プログラムキー</returns>
    ''' <remarks>
    ''' 該当するV53プロパティが存在せず変換不能の場合は、下記をセットして返す<br/>
    ''' ProgramName：空文字<br/>
    ''' ListInto_B：空文字<br/>
    ''' </remarks>
    Overloads Public Shared Function Convert(ByVal source As v4.DataObjectV66.Device.Address.CProgramKey) As v4.DataObjectV53.Device.Address.CProgramKey

        ' SetDefault(True) runs before the transfer, so V53 properties that receive no V66 value
        ' keep their defaults.
        Dim dest As New v4.DataObjectV53.Device.Address.CProgramKey
        dest.SetDefault(True)

        Dim obj As Object = dest
        CTransferByReflection.Transfer(source, obj)
        ' The edit flag is mapped last, so the V53 key ends with CCommon.GetEditFlag's result for
        ' the V66 flag.
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function
    
End Class
End Namespace
