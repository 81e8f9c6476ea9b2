Namespace V401toV41.Address
''' <summary>
''' Class Name : CGroupAbbr
''' Class Outline : CGroupAbbr情報変換クラス
''' Create Date : 20100518
''' Update Date :
''' </summary>
Public Class CGroupAbbr
#Region "グループタッチキーのリストの一括変換"
    ''' <summary>
    ''' グループタッチキーのリストを変換する
    ''' </summary>
    ''' <param name="sourceList">送信元</param>
    ''' <returns>変換後のグループタッチキーのリスト</returns>
    Public Shared Function Convert(ByVal sourceList As DataObjectV401.Device.Address.CGroupAbbrCollection) _
                                    As DataObjectV41.Device.Address.CGroupAbbrCollection

        ' This converts the whole list. Passing a single CGroupAbbr selects the overload below
        ' instead.
        Convert = DataConvertV41.UnityToUnity.V401toV41.Address.CGroupAbbr.Convert(sourceList)
    End Function
#End Region

#Region "グループタッチキーの一括変換"
    ''' <summary>
    ''' グループタッチキーを変換する
    ''' </summary>
    ''' <param name="source">送信元</param>
    ''' <returns>変換後のグループタッチキー</returns>
    Public Shared Function Convert(ByVal source As DataObjectV401.Device.Address.CGroupAbbr) _
                                                            As DataObjectV41.Device.Address.CGroupAbbr

        ' Using Return here has the same effect as assigning to the function name. Both overloads
        ' hand the converter's result straight back.
        Return DataConvertV41.UnityToUnity.V401toV41.Address.CGroupAbbr.Convert(source)

    End Function
#End Region


End Class
End Namespace
