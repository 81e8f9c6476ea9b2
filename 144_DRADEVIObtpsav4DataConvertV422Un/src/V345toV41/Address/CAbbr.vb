' Converts V345 abbreviated-address entries and their collections to V41 form. The public
' CreateCollection, MoveCollection, ConvertItem and Convert methods forward to the same-named
' CAbbr methods in the DataConvertV41 UnityToUnity V345toV41 namespace and return the results
' unchanged. Two private helpers hold local rules. One decides from an entry's send mode whether
' it counts as convertible; the other turns a text flag into a Boolean.
Namespace V345toV41.Address
    ''' <summary>
    ''' 短縮宛先を変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' 短縮宛先コレクションを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>変換したコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection

            CreateCollection = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Address.CAbbr.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' 短縮宛先コレクションを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換先コレクション</param>
        ''' <param name="intStartIndex">追加開始位置</param>
        ''' <returns>変換先コレクションに追加した件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection,
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection,
                                              ByVal intStartIndex As Integer) As Integer

            ' Returns the number of entries the target inserted into destList from intStartIndex
            ' onward.
            MoveCollection = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' 送信モードが変換対象か判定する
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <returns>変換対象ならTrue</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr) As Boolean

            ' Only Box, Fax and GroupAbbr return False. The explicit True list and Case Else give
            ' the same answer, so any other mode counts as convertible.
            Select Case source.WhatIsMySendMode()
                Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.SendModeType.Box, _
                     DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.SendModeType.Fax, _
                     DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.SendModeType.GroupAbbr
                    IsEnableSendMode = False
                Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.SendModeType.Email, _
                     DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.SendModeType.Ftp, _
                     DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.SendModeType.Smb, _
                     DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.SendModeType.WebDav, _
                     DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.SendModeType.Ifax
                    IsEnableSendMode = True
                Case Else
                    IsEnableSendMode = True
            End Select

        End Function

        ''' <summary>
        ''' 短縮宛先を変換する
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換先アイテム</param>
        ''' <returns>変換したアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr

            ' dest is ByRef here, while the Convert overloads below take the source alone. Use
            ' this form when converting into an existing V41 object.
            ConvertItem = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Address.CAbbr.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' 文字列をBooleanに変換する
        ''' </summary>
        ''' <param name="strParam">変換元文字列</param>
        ''' <returns>変換した値(空文字はFalse)</returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' An empty string yields False instead of reaching CBool, which would throw on empty
            ' text. Nothing also yields False, because VB treats Nothing as equal to an empty
            ' string.
            If strParam = "" Then
                ChengeBoolean = False
            Else
                ' CBool accepts "True" and "False" in any letter case, and numeric text as well,
                ' so "0" gives False and "1" gives True. Other text, such as "yes", throws
                ' InvalidCastException.
                ChengeBoolean = CBool(strParam)
            End If

        End Function

        ''' <summary>
        ''' 短縮宛先コレクションを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>変換したコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection

            ' This overload returns a V41 collection built from sourceList. Which Convert overload
            ' runs depends only on whether a collection or a single entry is passed.
            Convert = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Address.CAbbr.Convert(sourceList)

        End Function

        ''' <summary>
        ''' 短縮宛先を変換する
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <returns>変換したアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr

            ' Single-entry form with no dest, so the returned object is the whole result.
            Convert = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Address.CAbbr.Convert(source)

        End Function

    End Class

End Namespace
