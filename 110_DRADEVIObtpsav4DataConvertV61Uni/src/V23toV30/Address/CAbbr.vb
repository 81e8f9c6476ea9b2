' Exposes V23-to-V30 address abbreviation conversion in this assembly's V23toV30 namespace by
' forwarding each call unchanged to the psa.v3 library's V23toV30 Address CAbbr converter. No
' conversion logic or state lives here, and all arguments, including the destination object and
' list, are passed straight through.
Option Strict On

Namespace V23toV30.Address
    Public Class CAbbr
        ''' <summary>
        ''' 短縮先情報リストを作成する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns>変換されたコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            ' The new V30 collection is built entirely by the library method, and this wrapper
            ' adds nothing before or after the call.
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
        End Function


        ''' <summary>
        ''' 短縮先情報リストを引数で渡されたリストに追加する
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <param name="destList">追加変換先リスト（Nothing不可）</param>
        ''' <param name="intStartIndex">開始index</param>
        ''' <returns>end index</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' Appending and the returned end index come entirely from the library method, and this
            ' wrapper does no checks of its own on intStartIndex or destList.
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' 短縮情報を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">非nullの場合、返却値の格納先となる</param>
        ''' <returns>変換後の値</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As psa.v3.DataObjectV30.Device.Address.CAbbr) As psa.v3.DataObjectV30.Device.Address.CAbbr

            ' Because dest is forwarded as is, whatever the library does with a Nothing or
            ' non-Nothing dest applies here unchanged.
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)

        End Function

    End Class
End Namespace
