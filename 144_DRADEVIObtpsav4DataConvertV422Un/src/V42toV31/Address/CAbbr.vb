' Converts V4.2 address-book entries to the V3.1 model, one at a time or as collections. Each call
' is handed to the matching method of the V42toV31 Address CAbbr converter under UnityToUnity. Two
' private helpers also live here: one classifies an entry's send mode and one turns a string into
' a Boolean.
Imports System.Runtime.InteropServices

Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataConvertV42
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity

Namespace V42toV31.Address


    Public Class CAbbr

#Region "Collectionの単純コピー"

        ''' <summary>
        ''' コレクション単位のコピー
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection _
                                               ) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection
            ' Returns the converter's collection directly; nothing is filtered or copied here.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV31.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' コレクション単位のコピー
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換先</param>
        ''' <param name="intStartIndex">変換先の開始インデクス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef, so if the converter swaps in another collection, the caller's
            ' variable follows it.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV31.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

#End Region

#Region "SendMode 変換内容を確認"

        ''' <summary>
        ''' 変換対象となるSendModeか否かを返します。
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換対象の場合True</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV42.Device.Address.CAbbr) As Boolean
            ' Asks the entry itself for its send mode. eMail, Fax, Ifax and Box give False, and
            ' any other mode gives True.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV42.Device.Common.CEnumDefine.SendModeType.eMail, _
                     DataObjectV42.Device.Common.CEnumDefine.SendModeType.Fax, _
                     DataObjectV42.Device.Common.CEnumDefine.SendModeType.Ifax
                    Return False
                Case DataObjectV42.Device.Common.CEnumDefine.SendModeType.Box
                    Return False
                Case Else
                    Return True
            End Select
        End Function

#End Region

#Region "アドレス帳"

        ''' <summary>
        ''' [コンバート]アドレス帳(単体)
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns></returns>
        ''' <remarks>オーバーロード版</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.Address.CAbbr, _
                                    ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr

            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV31.Address.CAbbr.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' strParam goes through VB's implicit String-to-Boolean conversion. "True" or "False" text
        ''' maps directly, and numeric text is True unless zero, so "1" gives True and "0" gives
        ''' False. Any other text raises InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Nothing also takes this branch because VB's = treats Nothing as equal to an empty
            ' string. Blank input therefore yields False instead of a conversion error.
            If (strParam = "") Then
                Return False
            Else
                Return strParam
            End If
        End Function

        ''' <summary>
        ''' Collection overload; the single-entry overload below differs only in parameter type, so
        ''' the argument type picks which one runs.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV31.Address.CAbbr.Convert(sourceList)
        End Function
        Public Shared Function Convert(ByVal source As DataObjectV42.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV31.Address.CAbbr.Convert(source)
        End Function

#End Region

    End Class

End Namespace
