' Maps a V345 edit flag onto the V61 edit flag of the same name for Registered, Appended, Modified
' and Deleted.
Imports DRADEVIO.bt.psa.v4.DataObjectV61
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345

Namespace V345toV61.Common
    ''' <summary>
    ''' Commonクラス定義
    ''' </summary>

    Public Class CCommon

        ''' <summary>
        ''' 編集フラグ設定
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <remarks>編集フラグ設定</remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V345.Device.Common.CEnumDefine.EEditFlag) As Device.Common.CEnumDefine.EEditFlag
            ' The mapping goes by member name, not by numeric value, so the two enums may number
            ' their members differently. A value matched by no Case falls out of the Select, and
            ' the function then returns the default value of the V61 enum type.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return Device.Common.CEnumDefine.EEditFlag.Modified
            End Select

        End Function
    End Class
End Namespace
