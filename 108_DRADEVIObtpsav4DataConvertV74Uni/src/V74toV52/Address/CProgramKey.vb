Namespace V74toV52.Address
Public Class CProgramKey

    ''' <summary>
    ''' Unityの値をV5.1の実装の値へ
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns>V5.21.3のオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CProgramKeyCollection) As DataObjectV52.Device.Address.CProgramKeyCollection

        Dim p_Result As New DataObjectV52.Device.Address.CProgramKeyCollection()

        For Each p_probKey As DataObjectV74.Device.Address.CProgramKey In sourceList
            p_Result.Add(Convert(p_probKey))
        Next

        Return p_Result

    End Function

    ''' <summary>
    ''' UnityObjectからV52へ
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CProgramKey) As DataObjectV52.Device.Address.CProgramKey

        ' SetDefault runs before the reflection transfer so that properties absent from the V74
        ' object keep their V52 defaults. EditFlag is assigned afterwards, so the value mapped by
        ' GetEditFlag overrides anything the transfer copied.
        Dim p_Result As New DataObjectV52.Device.Address.CProgramKey

        ' デフォルト設定
        p_Result.SetDefault(True)

        CTransferByReflection.Transfer(source, CObj(p_Result))

        ' Old
        p_Result.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return p_Result
    End Function

End Class
End Namespace
