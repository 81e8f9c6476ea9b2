' Maps a V512s edit flag to the V69 edit flag of the same name; each converter calls it after
' copying its fields.
Namespace V512stoV69.Common

    ''' <summary>
    ''' 区分情報の変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Class CCommon

#Region "public method"

        ''' <summary>
        ''' 編集区分の変換クラス
        ''' </summary>
        ''' <param name="editFlag">変換元編集区分</param>
        ''' <returns>変換先編集区分</returns>
        ''' <remarks></remarks>
        Friend Shared Function GetEditFlag(ByVal editFlag As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV69.Device.Common.CEnumDefine.EEditFlag
            Dim retFlag As DataObjectV69.Device.Common.CEnumDefine.EEditFlag = Nothing

            ' Appended, Deleted, Modified and Registered map one to one. Any other value matches
            ' no case, and the function returns the target enum's zero value that retFlag was
            ' initialised with.
            Select Case editFlag
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended
                    retFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted
                    retFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
                    retFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered
                    retFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select

            Return retFlag
        End Function

#End Region

    End Class

End Namespace
