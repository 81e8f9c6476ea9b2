' Converts V512s program-key entries to V66, either singly or as a whole collection in source
' order. Each entry is built by resetting a new V66 object to its defaults, copying members with
' CTransferByReflection.Transfer, and then setting the edit flag from GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V512stoV66.Common

Namespace V512stoV66.Address
    ''' <summary>
    '''V51Sの内部データフォーマットの<see cref="DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CProgramKey">プログラムキー</see>からV66形式への変換を行うためのクラスです。  
    ''' </summary> 
    Public Class CProgramKey

        ''' <summary>
        ''' 変換処理を行いその結果を返します（一覧）
        ''' </summary>
        ''' <param name="sourceList">変換元のコレクション</param>
        ''' <returns>変換結果（一覧）</returns>
        ''' <remarks></remarks>
        ''' <history> 
        '''    2017/09/25 Version 1.5 Convert Version-up from ver.51Sn to ver.66.
        ''' </history>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKeyCollection

            Dim dblList As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKeyCollection()
            For Each item As DataObjectV512s.Device.Address.CProgramKey In sourceList
                ' No entries are filtered out, so the output matches the input in count and order;
                ' an empty source gives an empty collection.
                dblList.Add(Convert(item))
            Next

            Return dblList

        End Function


        ''' <summary>
        ''' 変換処理を行いその結果を返します（単一）
        ''' </summary>
        ''' <param name="source">変換元のアドレス帳の情報</param>
        ''' <returns>変換後のアドレス帳の情報</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''    2017/09/25 Version 1.5 Convert Version-up from ver.51Sn to ver.66.
        '''  </history>
        Public Shared Function Convert(ByVal source As DataObjectV512s.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKey

            Dim objDest As Object
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKey()
            ' Defaults are set before the reflection copy, so any member the copy leaves alone
            ' keeps its default value.
            dest.SetDefault(True)

            objDest = dest
            CTransferByReflection.Transfer(source, objDest)

            ' This is assigned after the transfer, so the returned object carries the mapped flag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function


    End Class
End Namespace
