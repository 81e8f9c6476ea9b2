' Maps v2.3 device values onto their v3.2 equivalents for the V23toV32 converters. GetEditFlag
' translates an edit-state enum member by member, and ChengeBoolean turns a stored string setting
' into a Boolean. Both are shared and keep no state, so callers may use them in any order.
Imports DataObjectV2_V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV3_V32 = DRADEVIO.bt.psa.v3.DataObjectV32
Namespace V23toV32.Common

    ''' <summary>
    ''' 補助クラス Ver.32用
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' Device.Common.EditFlagへのキャストを行います。
        ''' </summary>
        ''' <param name="objEditFlag">キャスト元オブジェクト</param>
        ''' <returns>キャスト後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV2_V23.Device.Common.CEnumDefine.EEditFlag) As DataObjectV3_V32.Device.Common.CEnumDefine.EEditFlag

            ' Stays at the enum's default value unless a branch assigns it. Only a source flag
            ' that matches none of the Case branches reaches the final Return with this value.
            Dim objRet As DataObjectV3_V32.Device.Common.CEnumDefine.EEditFlag

            ' Each branch returns the v3.2 member with the same name, so v2.3 Deleted gives v3.2
            ' Deleted. The match is by member name, not by underlying number, so the two enums may
            ' number their members differently.
            Select Case objEditFlag

                Case DataObjectV2_V23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV3_V32.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV2_V23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV3_V32.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV2_V23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV3_V32.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV2_V23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV3_V32.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV2_V23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV3_V32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV2_V23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV3_V32.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV2_V23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV3_V32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    objRet = DataObjectV3_V32.Device.Common.CEnumDefine.EEditFlag.Appended
                    objRet = DataObjectV3_V32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    objRet = DataObjectV3_V32.Device.Common.CEnumDefine.EEditFlag.Modified
                    objRet = DataObjectV3_V32.Device.Common.CEnumDefine.EEditFlag.Registered
                    objRet = DataObjectV3_V32.Device.Common.CEnumDefine.EEditFlag.OnError
                '2012/04/26 DataObject.Device.Common.EditFlagにStatusが追加されたため修正 ↓
                    objRet = DataObjectV3_V32.Device.Common.CEnumDefine.EEditFlag.OnError
                    objRet = DataObjectV3_V32.Device.Common.CEnumDefine.EEditFlag.OnError
                '2012/04/26 DataObject.Device.Common.EditFlagにStatusが追加されたため修正 ↑
            End Select

            ' Reached only for a source value outside the seven listed members. Such a value maps
            ' to the enum's default value instead of raising an error.
            Return objRet
        End Function

        ''' <summary>
        ''' boolean型の変換を行います。
        ''' </summary>
        ''' <param name="strParam">変換元パラメータ</param>
        ''' <returns>boolean型</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            Dim blRet As Boolean

            ' VB string equality treats Nothing as equal to "", so both a missing parameter and an
            ' empty one give False.
            If strParam = "" Then
                blRet = False
            Else
                ' Uses VB's string-to-Boolean conversion. "True" or "False" in any letter case
                ' works, as does a numeric string, where "0" gives False and "1" or "-1" gives
                ' True. Any other text, such as "yes", throws InvalidCastException.
                blRet = CType(strParam, Boolean)
            End If

            Return blRet
        End Function
    End Class

End Namespace
