' Translates V23 edit flags to V53 and converts setting strings to Boolean, both locally with no
' call to another converter.
Namespace V23toV53.Common
''' <summary>
''' 共通クラス
''' </summary>
Public Class CCommon

#Region "変換処理"
    ''' <summary>
    ''' Cases compare enum members, so V23 Appended, Registered, Deleted and Modified each become
    ''' the V53 member of the same name; for example Deleted gives V53 Deleted. Select Case takes
    ''' the first matching Case and does not throw when none matches, so a V23 value outside these
    ''' members returns the zero value of the V53 enum.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

        Dim strEditFlag As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

        'for V30
        'スイッチ文では定義されていない値があればエラーになるため
        'それぞれの項目の変換は必須となる。
        Select Case objEditFlag
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                strEditFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                strEditFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                strEditFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                strEditFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                strEditFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                strEditFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                strEditFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
        End Select

        Return strEditFlag
    End Function
#End Region

#Region "その他"
    ''' <summary>
    ''' Empty text and Nothing both give False, because VB's = treats Nothing as ""; otherwise CBool
    ''' parses the text, so "True" gives True, "0" gives False, and text that is neither Boolean nor
    ''' numeric throws InvalidCastException.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        Dim blnResults As Boolean = False
        If strParam = "" Then
            blnResults = False
        Else
            blnResults = CBool(strParam)
        End If
        Return blnResults
    End Function
#End Region

End Class
End Namespace
