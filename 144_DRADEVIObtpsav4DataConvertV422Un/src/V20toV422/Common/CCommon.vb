' Maps a V2 edit flag to the V4.2.2 edit flag type.
Namespace V20toV422.Common
  Public Class CCommon
#Region "UPGRADE V4.2.2"
    ''' <summary>Editフラグを新しいデータオブジェクトに移し変える</summary>
    ''' <param name="objEditFlag">編集フラグ</param>
    ''' <returns>編集フラグ</returns>
    ''' <remarks>V4.2.2で追加されたBackgroundProcees未対応</remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag
      ' objEditFlag is not read; every input yields Nothing converted to the return type, which is
      ' that type's default value.
      Return Nothing
    End Function
#End Region
  End Class
End Namespace
