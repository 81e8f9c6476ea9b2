' Converts address-book abbreviation entries and their collections from the V42 data objects to
' the V40 ones. Each public call is passed unchanged to the same-named method in
' DataConvertV42.UnityToUnity.V42toV40.Address.CAbbr, so the conversion rules live there and this
' class only fixes the entry points and types. Callers build a fresh V40 collection with
' CreateCollection or Convert, or add into an existing one with MoveCollection. Two private
' helpers work locally: one decides from an entry's send mode whether V40 accepts it, and the
' other turns flag text into Boolean.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address

Namespace V42toV40.Address
    ''' <summary>
    ''' ユニファイド WebUI 
    '''   アドレス帳データ作成クラス
    '''   機能名称:アドレス帳
    '''   ＠機能？
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    '''     修正履歴	:	2010/06/02
    '''   	新規目的	    	:	新規作成
    '''     修正履歴	:	AKMO CRV対応
    ''' </history>
    Public Class CAbbr

#Region "Public Methods"

        ''' <summary>CollectionをConvertする処理</summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection) As DataObjectV40.Device.Address.CAbbrCollection
            ' Returns the new V40 collection built by the target method; nothing is kept here
            ' between calls.
            Return DataConvertV42.UnityToUnity.V42toV40.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>Collectionのインテグレートを行う処理</summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection _
                    , ByRef destList As DataObjectV40.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef, so the caller's variable can be reassigned; intStartIndex and the
            ' Integer result go through without checks here.
            Return DataConvertV42.UnityToUnity.V42toV40.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>送信モードが利用可能かどうかの取得</summary>
        ''' <remarks>v4.0では5.0との差分より無効となった送信モードは選択できない</remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV42.Device.Address.CAbbr) As Boolean
            Dim db As DataObjectV42.Device.Common.CEnumDefine.SendModeType = source.WhatIsMySendMode()
            Select Case db
                ' Fax and Ftp entries report False. For example, an entry whose send mode is Ftp
                ' is not available in V40, while any other mode falls to Case Else and reports
                ' True.
                Case DataObjectV42.Device.Common.CEnumDefine.SendModeType.Fax, _
                     DataObjectV42.Device.Common.CEnumDefine.SendModeType.Ftp, _
                     DataObjectV42.Device.Common.CEnumDefine.SendModeType.Fax
                    Return False
                Case Else
                    Return True
            End Select
        End Function

#End Region

#Region "ConvertItem"

        ''' <summary>CollectionをConvertする処理</summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.Address.CAbbr, ByRef dest As DataObjectV40.Device.Address.CAbbr) As DataObjectV40.Device.Address.CAbbr
            ' dest is ByRef and the converted V40 entry is also returned, so callers may keep
            ' either one.
            Return DataConvertV42.UnityToUnity.V42toV40.Address.CAbbr.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' 文字列をBoolean型にＣＯＮＶＥＲＴする処理
        ''' </summary>
        ''' <param name="strParam">文字列Boolean型</param>
        ''' <returns>true or false</returns>
        ''' <remarks>string型・Boolean型</remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string compares equal to "", so both Nothing and empty
            ' text give False and never reach the conversion.
            If strParam = "" Then
                Return False
            Else
                ' CType applies the Visual Basic string-to-Boolean rules: "True" or "false" in any
                ' case converts directly, numeric text converts with zero as False, and any other
                ' text raises InvalidCastException.
                Return CType(strParam, Boolean)
            End If
        End Function

#End Region

#Region "ConverAllData"

        ''' <summary>
        ''' v4.0は５.０のxyData,strNameから作成される属性？があるのでDBはConvertCollection後にCreateCollectionする
        ''' ユニファイドWebUI【アドレス帳　v4.0→5.0】
        '''   アドレス帳Initial時Convert処理dbXML→AbbrCollection
        ''' @param
        ''' 　読込XML
        '''   　DBアドレス帳xmlドキュメント
        ''' @import	className.property.procedure ;
        '''   	Page.InitializePageForDbData.ProerceDbAsXml(); : アドレス帳Initial時Convert処理dbXML→AbbrCollection
        ''' </summary>
        ''' <param name="sourceList">DB(v4.0)</param>
        ''' <returns>CAbbrCollection(v5.0 intermediate data)</returns>
        ''' <history>
        '''     修正履歴	:	2010/06/02
        '''   	新規目的	    	:	新規作成
        ''' </history>
        Public Shared Function Convert(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection) As DataObjectV40.Device.Address.CAbbrCollection
            ' Collection overload; the single-entry overload below is chosen when a V42 CAbbr is
            ' passed instead of a CAbbrCollection.
            Return DataConvertV42.UnityToUnity.V42toV40.Address.CAbbr.Convert(sourceList)
        End Function

        ''' <summary>
        ''' v4.0は５.０のxyData,strNameから作成される属性？があるのでDBはConvertCollection後にCreateCollectionする
        ''' ユニファイドWebUI【アドレス帳　v5.0→4.0】
        '''   アドレス帳EDIT初期処理処理アドレス帳独自(v4.0)データのコレクション作成 DB.AbbrCollection(v4.0)→Abbr(v5.0 intermediate data)
        ''' @param	n/a
        ''' @import	className.property.procedure ;
        '''   	Page.EditPageForDbData.ProerceDbAsXml(); : アドレス帳Initial時Convert処理dbXML→AbbrCollection
        ''' </summary>
        ''' <param name="source">【v4.0】データ格納用オブジェクトDB</param>
        ''' <returns>【v5.0】中間データオブジェクトDB</returns>
        ''' <history>
        '''     修正履歴	:	2010/06/02
        '''   	新規目的	    	:	新規作成
        ''' </history>
        Public Shared Function Convert(ByVal source As DataObjectV42.Device.Address.CAbbr) As DataObjectV40.Device.Address.CAbbr
            ' Returns a new V40 entry and takes no dest argument, unlike ConvertItem, which fills
            ' one the caller supplies.
            Return DataConvertV42.UnityToUnity.V42toV40.Address.CAbbr.Convert(source)
        End Function

#End Region

    End Class
End Namespace
