Namespace V42toV53.Common

''' <summary>
''' 端末用変換クラス
''' </summary>
''' <remarks></remarks>
Public Class CCommon

    ''' <summary>
    ''' EditFlagの変換
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) _
    As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

        ' Each flag is mapped by name rather than cast, so it keeps its meaning even if the
        ' numeric values differ between versions. A value not listed returns the zero value of the
        ' V53 enum.
        Select Case objEditFlag
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Add
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Base
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Base
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Delete
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Factory
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Factory
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.LdapDelete
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.LdapDelete
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.LdapNewAdd
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.LdapNewAdd
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Update
                Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Update
        End Select

    End Function


End Class

End Namespace
