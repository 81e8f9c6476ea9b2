' Maps a V65 edit-flag value onto the V66 enum member with the same name, so edit state survives
' the change of data model.
Namespace V65toV66.Common
Public Class CCommon

    ''' -----------------------------------------------------------------------------
    ''' Function	 :	GetEditFlag
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   編集 フラグの取得
    ''' </summary>
    ''' <param name="objEditFlag">編集フラグ値</param>
    ''' <value></value>
    ''' <returns>指定の編集フラグを返却する</returns>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV65.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66.Device.Common.CEnumDefine.EEditFlag
        '返却定義
        Dim returnEnum As New DataObjectV66.Device.Common.CEnumDefine.EEditFlag

        '引数によって返却値を設定
        Select Case objEditFlag
            ' Matching is done by named member, not by numeric value, so the two enums may number
            ' their members differently without breaking the mapping.
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
                returnEnum = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended

            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
                returnEnum = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered

            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                returnEnum = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified

            ' A V65 value that matches no Case falls through with returnEnum still at the V66
            ' enum's default value, which is returned as is. Unknown flags are therefore not
            ' rejected, so a new V65 member needs its own Case here.
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                returnEnum = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted

            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                returnEnum = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified

            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                returnEnum = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified

            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                returnEnum = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified

        End Select
        'データを返却
        Return returnEnum
    End Function
End Class
End Namespace
