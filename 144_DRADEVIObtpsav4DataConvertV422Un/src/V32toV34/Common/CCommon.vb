' Shared, stateless helpers for the v3.2-to-v3.4 converters. One maps a v3.2 edit flag onto the
' v3.4 enum member of the same name. The other turns the string flags held in v3.2 data into the
' Boolean values the v3.4 properties expect.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v3

Namespace V32toV34.Common
    ''' <summary>
    '''　Common用
    ''' </summary>
    ''' <remarks>[V41]</remarks>
    Public Class CCommon

        ''' <summary>
        ''' EditFlag設定
        ''' </summary>
        ''' <param name="objEditFlag">objEditFlag</param>
        ''' <remarks></remarks>
        ''' <history>
        '''    2012/02/15 v3.4 [V41]
        ''' </history>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As DataObjectV34.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven handled v3.2 values maps one-to-one by name. A value outside these
            ' cases leaves the Select without a Return, so the function yields the v3.4 enum's
            ' default value.
            Select Case objEditFlag
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' <summary>
        ''' 値を適切なBoolean値になおす
        ''' </summary>
        ''' <param name="strParam">置き換えたい値</param>
        ''' <returns>置換え後Boolean値</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''  2012/2/07 v3.4 [V41]
        ''' </history>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB a Nothing string also compares equal to "", so both a missing and an empty
            ' value give False.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any letter case, and numeric text where zero
                ' is False (for example "0" gives False and "1" gives True); any other text raises
                ' InvalidCastException.
                Return CBool(strParam)
            End If
        End Function



    End Class
End Namespace
