' Converts V41 abbreviated-registration data into DataObjectV23 types, as a whole collection or
' one entry at a time. Each call goes to the same-named member of
' DataConvertV41.UnityToUnity.V41toV23.Address.CAbbr. CreateCollection makes a new collection,
' while MoveCollection writes into a caller-held one from a start index and returns the callee's
' Integer.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v2

Namespace V41toV23.Address
  '''<summary>
  '''短縮登録名の変換を行います。
  '''</summary>
  Public Class CAbbr

#Region "コンストラクタ"

    ''' <summary>
    ''' The constructor is empty, as every member is Shared.
    ''' </summary>
    Public Sub New()

    End Sub

#End Region

#Region "変換"

    '''<summary>
    '''コレクションを変換します。
    '''</summary>
    '''<param name="sourceList">変換対象のデータ</param>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection) As DataObjectV23.Device.Address.CAbbrCollection

      '戻り値
      Dim destList As DataObjectV23.Device.Address.CAbbrCollection = Nothing

      'コレクションの新規作成
      destList = DataConvertV41.UnityToUnity.V41toV23.Address.CAbbr.CreateCollection(sourceList)

      ' destList holds Nothing until the callee's result is assigned, so the return value is
      ' exactly that result, Nothing included.
      Return destList

    End Function

    '''<summary>
    '''コレクションを変換します。
    '''</summary>
    '''<param name="sourceList">変換対象のデータ</param>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection, ByRef destList As DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

      ' Because destList is ByRef, a replacement list from the callee reaches the caller when the
      ' callee also takes it by reference.
      Return DataConvertV41.UnityToUnity.V41toV23.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

    End Function

    '''<summary>
    '''短縮登録情報を変換します。
    '''</summary>
    '''<param name="source">変換対象のデータ</param>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV41.Device.Address.CAbbr, ByRef dest As DataObjectV23.Device.Address.CAbbr) As DataObjectV23.Device.Address.CAbbr

      ' The result is passed back unchecked from the V41toV23 converter.
      Return DataConvertV41.UnityToUnity.V41toV23.Address.CAbbr.ConvertItem(source, dest)

    End Function

#End Region

  End Class
End Namespace
