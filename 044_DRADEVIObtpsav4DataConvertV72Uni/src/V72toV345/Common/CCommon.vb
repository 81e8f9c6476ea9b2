Namespace V72toV345.Common

    ''' <summary>
    ''' 共通変換メソッドを格納するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' EditFlagの変換を行う
        ''' </summary>
        ''' <param name="objEditFlag">変換元のEditFlag</param>
        ''' <returns>変換後のEditFlag</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObjectV345.Device.Common.CEnumDefine.EEditFlag
            ' Values are matched by name, not by number, so the two enums may number their members
            ' differently. A value not listed here returns the V345 enum's default value.
            Dim objRet As DataObjectV345.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.[New]
                    objRet = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.[New]

                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.None
                    objRet = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.None

                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                    objRet = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified

                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                    objRet = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted

                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NewDeleted
                    objRet = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NewDeleted

                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NewModified
                    objRet = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.NewModified

                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.ModifiedDeleted
                    objRet = DataObjectV345.Device.Common.CEnumDefine.EEditFlag.ModifiedDeleted

            End Select

            Return objRet
        End Function

    End Class

End Namespace
