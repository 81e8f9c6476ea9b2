' Converts address entries of type CAbbr from the V42 data model to the V32 data model by passing
' each public call to the same-named method in DataConvertV42.UnityToUnity.V42toV32.Address.CAbbr
' and returning its result unchanged. A caller can build a complete V32 collection in one call
' with CreateCollection or Convert. It can also fill an existing destination step by step with
' MoveCollection from a start index, reading the returned count of items not moved. The class
' keeps no state of its own, so calls need no set order. Two private helpers classify a send mode
' and read a Boolean from a string.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.T4C
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address

Namespace V42toV32.Address

    Public Class CAbbr
        ''' <summary>
        ''' Builds a new V32 collection from the whole source list. Whatever the delegated method
        ''' does with Nothing or an empty list comes straight back to the caller.
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection) As DataObjectV32.Device.Address.CAbbrCollection

            Dim destList As DataObjectV32.Device.Address.CAbbrCollection

            destList = DataConvertV42.UnityToUnity.V42toV32.Address.CAbbr.CreateCollection(sourceList)

            Return destList

        End Function

        ''' <summary>
        ''' リストの逐次移送処理
        ''' </summary>
        ''' <param name="sourceList">移送元リストオブジェクト</param>
        ''' <param name="destList">移送先リストオブジェクト</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>移送出来なかった数</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection, _
                                                        ByRef destList As DataObjectV32.Device.Address.CAbbrCollection, _
                                                        ByVal intStartIndex As Integer) As Integer

            ' destList is ByRef here and is passed on ByRef. If the delegated method replaces the
            ' collection object, the caller's variable ends up holding the new one. The returned
            ' count is documented as the number of items that could not be moved, so a nonzero
            ' result means part of the source is still left over.
            Dim intRemaingCount As Integer = DataConvertV42.UnityToUnity.V42toV32.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

            Return intRemaingCount

        End Function

        ''' <summary>
        ''' 送信方法として、設定してはいけない物が設定されているかどうか
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Overloads Shared Function IsEnableSendMode(ByVal source As DataObjectV42.Device.Address.CAbbr) As Boolean

            Dim blnResult As Boolean

            ' Only the send mode is examined. False marks a mode that must not be registered as an
            ' address on the 3.2 side; every other mode falls to Case Else and gives True.
            Select Case source.WhatIsMySendMode
                Case DataObjectV42.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV42.Device.Common.CEnumDefine.SendModeType.Box, _
                     DataObjectV42.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    '上記は3.2環境にアドレスとして登録してはいけない(3.2の逆変換でNGになる)
                    blnResult = False
                Case Else
                    blnResult = True
            End Select

            Return blnResult

        End Function

        ''' <summary>
        ''' アイテム変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV42.Device.Address.CAbbr, _
                                                     ByRef dest As DataObjectV32.Device.Address.CAbbr) As DataObjectV32.Device.Address.CAbbr

            ' dest is passed ByRef through to the delegated method. The caller's variable and the
            ' returned object therefore both reflect what that method did with it.
            Dim objResult As DataObjectV32.Device.Address.CAbbr = DataConvertV42.UnityToUnity.V42toV32.Address.CAbbr.ConvertItem(source, dest)

            Return objResult

        End Function

        ''' <summary>
        ''' アイテム変換一次処理
        ''' </summary>
        ''' <param name="strParam">bool⇒string⇒bool</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Overloads Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim boolParam As Boolean
            ' An empty string gives False instead of being cast, because CType of "" to Boolean
            ' throws. In VB a Nothing string also equals "", so Nothing gives False as well.
            If strParam = "" Then
                boolParam = False
            Else
                ' Any other text must be convertible by VB. For example, "True" or "false" convert
                ' by name, and "1" gives True while "0" gives False. Text such as "yes" raises
                ' InvalidCastException.
                boolParam = CType(strParam, Boolean)
            End If

            Return boolParam
        End Function
        ''' <summary>
        ''' Converts a whole V42 collection in one call and returns the V32 collection built by the
        ''' delegated method.
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection) As DataObjectV32.Device.Address.CAbbrCollection
            Dim destList As DataObjectV32.Device.Address.CAbbrCollection = DataConvertV42.UnityToUnity.V42toV32.Address.CAbbr.Convert(sourceList)

            Return destList
        End Function
        ''' <summary>
        ''' Single-item form of Convert; the new V32 object comes from the delegated method and no
        ''' destination is passed in.
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal source As DataObjectV42.Device.Address.CAbbr) As DataObjectV32.Device.Address.CAbbr
            Dim dest As DataObjectV32.Device.Address.CAbbr = DataConvertV42.UnityToUnity.V42toV32.Address.CAbbr.Convert(source)

            Return dest

        End Function

    End Class
End Namespace
