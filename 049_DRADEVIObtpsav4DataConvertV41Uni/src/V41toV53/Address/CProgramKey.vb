' Converts program key entries from the V4.1 address model to the V5.3 one. The collection
' overload converts each source item in order through the item overload. The item overload relies
' on CTransferByReflection to copy the members and then maps the edit flag explicitly.
Imports DRADEVIO.bt.psa.v4.DataConvertV41.Common
Imports OldAddress = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports NewAddress = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV53.Common

Namespace V41toV53.Address

  ''' <summary>
  ''' プログラムキーコレクション内容コンバートモジュールクラス
  ''' </summary>
  Public Class CProgramKey

    ''' <summary>
    ''' プログラムキーコレクションコンバート処理
    ''' </summary>
    ''' <param name="sourceList">旧クラスコレクション</param>
    ''' <returns>新クラスコレクション</returns>
    Public Shared Function Convert(ByVal sourceList As OldAddress.CProgramKeyCollection) As NewAddress.CProgramKeyCollection
      Dim destList As New NewAddress.CProgramKeyCollection
      For Each programKey As OldAddress.CProgramKey In sourceList
        destList.Add(Convert(programKey))
      Next
      Return destList
    End Function

    ''' <summary>
    ''' プログラムキーコレクション内容コンバート処理
    ''' </summary>
    ''' <param name="source">旧クラス</param>
    ''' <returns>新クラス</returns>
    Public Shared Function Convert(ByVal source As OldAddress.CProgramKey) As NewAddress.CProgramKey
      Dim destObject As Object
      Dim dest As New NewAddress.CProgramKey

      dest.SetDefault(True)
      ' destObject refers to the same instance as dest, so what Transfer writes into it can be
      ' seen through dest, which is the object returned.
      destObject = dest
      CTransferByReflection.Transfer(source, destObject)
      ' This is set after the reflective copy, so the mapped V5.3 flag replaces anything Transfer
      ' wrote for this member.
      dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
      Return dest

    End Function

  End Class

End Namespace
