' Converts program key entries from V521 to V53. The collection Convert passes each source entry,
' in order, to the single-entry Convert. That method begins with V53 defaults, lets
' CTransferByReflection.Transfer copy from the source onto them, and then sets EditFlag through
' CCommon.GetEditFlag.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V521toV53.Common

Namespace V521toV53.Address
  ''' <summary>
  ''' プログラムキーのデータコンバートを行なうワークオブジェクト
  ''' [親]そのワークオブジェクトを使用するクラス名
  ''' [子]そのワークオブジェクト内で使用している他ワークオブジェクト名
  ''' </summary>
  Public Class CProgramKey
    ''' <summary>
    ''' データコンバートを行なう関数
    ''' </summary>
    ''' <param name="sourceList">変換前のリストオブジェクト</param>
    ''' <returns>変換後のリストオブジェクト</returns>
    Public Shared Function Convert( _
                              ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKeyCollection _
                              ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKeyCollection
      '変換後のリストオブジェクト生成
      Dim ret As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKeyCollection = _
              New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKeyCollection()

      For Each stProgram As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey In sourceList
        '変換用メソッド呼び出し
        ret.Add(CProgramKey.Convert(stProgram))
      Next stProgram

      Return ret
    End Function

    ''' <summary>
    ''' データコンバートを行なう関数(コレクションクラスのアイテム1つに対する処理を行なう）
    ''' </summary>
    ''' <param name="source">変換前のオブジェクト</param>
    ''' <returns>変換後のオブジェクト</returns>
    Public Shared Function Convert( _
                              ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey _
                              ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey

      '変換後のオブジェクト生成
      Dim ret As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey = _
              New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey()
      ' デフォルト値を設定する
      ret.SetDefault(True)

      ' Runs after SetDefault, so transferred values win over the defaults, and any member the
      ' transfer does not write keeps its default.
      CTransferByReflection.Transfer(source, ret)

      ' Assigned after the transfer, so the mapped flag is the final value whatever Transfer wrote
      ' to EditFlag.
      ret.EditFlag = CCommon.GetEditFlag(source.EditFlag)

      Return ret
    End Function
  End Class
End Namespace
