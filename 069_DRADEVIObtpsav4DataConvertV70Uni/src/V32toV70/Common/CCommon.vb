Imports System
Imports V32Common = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common
Imports V70Common = DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common

Namespace V32toV70.Common

    ''' <summary>データ共通関数クラスです</summary>
    Public Class CCommon

#Region "enum"

        ''' <summary>
        ''' データの編集状況フラグを渡し対象のenumを返します
        ''' </summary>
        ''' <param name="objEditFlag">編集状況フラグ</param>
        ''' <returns>変換されたenum</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V32Common.CEnumDefine.EEditFlag) As V70Common.CEnumDefine.EEditFlag

            ' Maps each V3.2 edit flag to the V7.0 member of the same name. A value not listed
            ' here falls out of the Select, and the function returns the enum's default (zero)
            ' value.
            Select Case objEditFlag
                Case V32Common.CEnumDefine.EEditFlag.eAdd
                    Return V70Common.CEnumDefine.EEditFlag.eAdd
                Case V32Common.CEnumDefine.EEditFlag.eNone
                    Return V70Common.CEnumDefine.EEditFlag.eNone
                Case V32Common.CEnumDefine.EEditFlag.eEdit
                    Return V70Common.CEnumDefine.EEditFlag.eEdit
                Case V32Common.CEnumDefine.EEditFlag.eDelete
                    Return V70Common.CEnumDefine.EEditFlag.eDelete
                Case V32Common.CEnumDefine.EEditFlag.eInitialize
                    Return V70Common.CEnumDefine.EEditFlag.eInitialize
                Case V32Common.CEnumDefine.EEditFlag.eStop
                    Return V70Common.CEnumDefine.EEditFlag.eStop
                Case V32Common.CEnumDefine.EEditFlag.ePowerOff
                    Return V70Common.CEnumDefine.EEditFlag.ePowerOff
            End Select

        End Function

#End Region

#Region "boolean"
        ''' <summary>
        ''' V3.2からV7.0へ移行時Boolean型変換
        ''' </summary>
        ''' <param name="strParam">現行の設定値</param>
        ''' <returns>移行後の設定値(Boolean)</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' Nothing also compares equal to "" in Visual Basic, so both null and empty yield
            ' False. Other text goes to CBool, which accepts "True"/"False" or numbers and throws
            ' InvalidCastException otherwise.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If

        End Function

#End Region


    End Class

End Namespace
