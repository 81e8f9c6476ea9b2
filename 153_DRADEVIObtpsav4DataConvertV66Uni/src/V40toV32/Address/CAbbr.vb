' Exposes conversion of V40 address abbreviation data into V32 types. Each public method forwards
' its arguments unchanged to the method of the same name on
' DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr and returns that result, so the conversion
' rules live there. The two private helpers are the only logic computed in this class, and each
' one works on a single value.
Option Strict Off
Imports V32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40


Namespace V40toV32.Address
    Public Class CAbbr
#Region "Methodes"

        ''' <summary>
        ''' コレクションを作成する
        ''' </summary>
        ''' <param name="sourceList">本体データ(旧)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V40.Device.Address.CAbbrCollection) As V32.Device.Address.CAbbrCollection
            Return DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' コレクションの内容を移動する。(本体データ(新)→本体データ(旧))
        ''' </summary>
        ''' <param name="sourceList">本体データ(新)</param>
        ''' <param name="destList">本体データ(旧)</param>
        ''' <param name="intStartIndex">先頭のインデックス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V40.Device.Address.CAbbrCollection, ByRef destList As V32.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' destList is taken ByRef and handed on as it is. The count returned is whatever the
            ' forwarded call reports.
            Return DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' (略称)送信モードが設定されているかチェックする
        ''' </summary>
        ''' <param name="source">本体データ(旧)</param>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As V40.Device.Address.CAbbr) As Boolean
            ' Returns False when WhatIsMySendMode gives None or NotRegistered, and True for any
            ' other mode. source must be non-null.
            Select Case source.WhatIsMySendMode()
                Case V40.Device.Common.CEnumDefine.SendModeType.None, _
                     V40.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     V40.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select

            Return True
        End Function

        Public Shared Function ConvertItem(ByVal source As V40.Device.Address.CAbbr, ByRef dest As V32.Device.Address.CAbbr) As V32.Device.Address.CAbbr
            Return DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.ConvertItem(source, dest)
        End Function


        ''' <summary>
        ''' An empty string returns False instead of going to the conversion. In VB, Nothing
        ''' compares equal to "", so Nothing also returns False. Other text goes through CType,
        ''' where "True" gives True and text that is neither boolean nor numeric raises
        ''' InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then Return False
            Return CType(strParam, Boolean)
        End Function
        ''' <summary>
        ''' コレクションを変換する(内部データ(新)→内部データ(旧))
        ''' </summary>
        ''' <param name="sourceList">本体データ(新)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As V40.Device.Address.CAbbrCollection) As V32.Device.Address.CAbbrCollection
            ' Collection overload; the single-item overload below takes one CAbbr.
            Return DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.Convert(sourceList)
        End Function
        ''' <summary>
        ''' 本体データを変換する(本体データ(新)→本体データ(旧))
        ''' </summary>
        ''' <param name="source">本体データ(新)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As V40.Device.Address.CAbbr) As V32.Device.Address.CAbbr
            Return DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.Convert(source)
        End Function
#End Region
    End Class
End Namespace
