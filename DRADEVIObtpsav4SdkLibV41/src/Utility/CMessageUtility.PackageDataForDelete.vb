' Writes package-data text files listing items to delete, or all user boxes, and reads a
' package-data status report out of an XML message. Each Make function opens its output file for
' overwrite and writes a file header, a data header and a column header. It then writes one
' normalized record per selected item and ends with an "@End" line. Alongside the file it rebuilds
' the caller's htIDTable so that key n, counting from 1, holds the identifier of the n-th record
' written, which lets later per-row results be tied back to items. Each Make function returns
' False on any exception instead of throwing, and its Finally block closes the writer in every
' case.
Option Strict On

Imports System.Xml
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.Utility.PackageData
Imports DRADEVIO.bt.psa.v4.DataObjectV41

Namespace Utility
    Partial Public Class CMessageUtility

#Region "PackageData(zip)‚Ì çì •("

        ''' ****************************************************************************************
        ''' <summary>
        ''' SMimeip[WebAPI—pipi‰ÁˆùŒÂl‚ÆƒvƒƒOƒ‰ƒ€pŒÂljj
        ''' </summary>
        ''' <param name="OapMajor">OapMajoro[´</param>
        ''' <param name="OapMinor">OapMinoro[´</param>
        ''' <param name="inProductName">ProductName</param>
        ''' <param name="fileName">o—Íƒt@ƒCƒ‹–¼</param>
        ''' <param name="SMimeList"></param>
        ''' <param name="oAbbrCollection">ˆó‰ïˆõÀ‚ögƒAƒhƒŒƒX‚ÌW‡i’Êíj</param>
        ''' <param name="htIDTable">”Ô1ƒXƒ^[ƒg‚ÌƒnƒbƒVƒ…ƒe[ƒuƒ‹</param>
        ''' <returns>¬Œ÷EŽ¸”s</returns>
        Public Shared Function MakeAbbrSmimePackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String _
        , ByVal SMimeList As DataObjectV41.Device.Address.Parameter.CSMimeSettingList _
        , ByVal oAbbrCollection As DataObjectV41.Device.Address.CAbbrCollection _
        , ByRef htIDTable As Hashtable) As Boolean

            Dim oFileHeader As FileHeader = Nothing
            Dim oDataHeader As DataHeader = Nothing
            ' The writer is declared outside the Try so that the Finally block can still see it
            ' and close it when a step inside the Try fails.
            Dim oSw As System.IO.StreamWriter = Nothing
            ' This is both the number of records written so far and the next key for htIDTable; it
            ' is incremented before use, so keys start at 1.
            Dim nRecordCount As Integer = 0
            'islocked‰h
            Try
                ' The file header takes the two Oap parts and the product name, and its line is
                ' always the first line of the file.
                oFileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
                oDataHeader = New DataHeader(CCommon.DataTypeEnum.AbbrSmime)
                ' Because htIDTable is ByRef, the caller's variable now points at this new table.
                ' If the header construction above throws, the caller keeps its old table. If a
                ' later step throws, the caller holds a partly filled table while the function
                ' returns False.
                htIDTable = New Hashtable()
                ' Passing False as the append flag overwrites any existing file at fileName rather
                ' than adding to it.
                oSw = New System.IO.StreamWriter(fileName, False)
                'Çž‚Ý
                oSw.WriteLine(oFileHeader.GetLine)
                ' The line order is fixed: file header, data header, column header, records, then
                ' "@End".
                oSw.WriteLine(oDataHeader.GetLine)
                oSw.WriteLine(DataObjectV41.Device.Address.CAbbr.GetSmimePackageHeader)

                Dim oAbbr As DataObjectV41.Device.Address.CAbbr
                Dim strID As String = ""
                Dim nID As Integer = 0
                ' An empty SMimeList writes only the three header lines and "@End", and returns
                ' True with an empty table.
                For i As Integer = 0 To SMimeList.Count - 1
                    ' This test is an exact, case-sensitive match on "Abbr", unlike the
                    ' program-key version, which upper-cases before comparing.
                    If SMimeList(i).AddressType = "Abbr" Then
                        ' An entry whose AddressNo has no match in the collection gives Nothing
                        ' and is skipped with no record and no key. So keys follow the rows
                        ' written, not list positions: with three entries and the second not
                        ' found, keys 1 and 2 hold the first and third AbbrNo.
                        oAbbr = oAbbrCollection.ItemByAbbrNo(SMimeList(i).AddressNo)
                        If Not oAbbr Is Nothing Then
                            ' Each record goes through normalizedForPackageData before it is
                            ' written.
                            oSw.WriteLine(normalizedForPackageData(oAbbr.GetSmimePackageDataRecord))
                            nRecordCount += 1
                            ' The value stored is the AbbrNo of the found item, keyed by its row
                            ' number in the file.
                            htIDTable(nRecordCount) = oAbbr.AbbrNo
                        End If
                    End If
                Next
                'I’[
                oSw.WriteLine("@End")
                ' Flush pushes the buffered text to disk before returning; the Close in the
                ' Finally block would also flush it.
                oSw.Flush()
                Return True

            Catch ex As Exception
                'UŒ‚ACˆÓ

                Return False
            Finally
                'GŠáŠOˆ—‚Í–³Ž‹
                If oSw IsNot Nothing Then
                    ' Any exception from Close is swallowed, so the result already chosen by the
                    ' Try or Catch block is what the caller gets.
                    Try
                        'ƒtƒ@ƒCƒ‹N
                        oSw.Close()
                    Catch ex As Exception
                    End Try
                    oSw = Nothing
                End If
            End Try
        End Function
        ''' ****************************************************************************************
        ''' <summary>
        ''' SMimeip[WebAPI—pvƒOƒ‰ƒ€‰ÁˆùŒô‰ÁˆùŒÂl‚ÆƒvƒƒOƒ‰ƒ€pŒÂljj
        ''' </summary>
        ''' <param name="OapMajor">OapMajoro[´</param>
        ''' <param name="OapMinor">OapMinoro[´</param>
        ''' <param name="inProductName">ProductName</param>
        ''' <param name="fileName">o—Íƒt@ƒCƒ‹–¼</param>
        ''' <param name="SMimeList"></param>
        ''' <param name="oProgramKeyCollection">ˆó‰ïˆõÀ‚ögƒAƒhƒŒƒX‚ÌW‡i’Êíj</param>
        ''' <param name="htIDTable">”Ô1ƒXƒ^[ƒg‚ÌƒnƒbƒVƒ…ƒe[ƒuƒ‹</param>
        ''' <returns>¬Œ÷EŽ¸”s</returns>
        Public Shared Function MakeProgramKeySmimePackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String _
        , ByVal SMimeList As DataObjectV41.Device.Address.Parameter.CSMimeSettingList _
        , ByVal oProgramKeyCollection As DataObjectV41.Device.Address.CProgramKeyCollection _
        , ByRef htIDTable As Hashtable) As Boolean

            Dim oFileHeader As FileHeader = Nothing
            Dim oDataHeader As DataHeader = Nothing
            Dim oSw As System.IO.StreamWriter = Nothing
            Dim nRecordCount As Integer = 0
            'islocked‰h
            Try
                oFileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
                ' The data header uses the same AbbrSmime data type as the abbreviation version;
                ' only the column header and the records differ.
                oDataHeader = New DataHeader(CCommon.DataTypeEnum.AbbrSmime)
                htIDTable = New Hashtable()
                ' As above, an existing file at fileName is overwritten.
                oSw = New System.IO.StreamWriter(fileName, False)
                'Çž‚Ý
                oSw.WriteLine(oFileHeader.GetLine)
                oSw.WriteLine(oDataHeader.GetLine)
                oSw.WriteLine(DataObjectV41.Device.Address.CProgramKey.GetSmimePackageHeader)

                Dim oProgramKey As DataObjectV41.Device.Address.CProgramKey
                Dim strID As String = ""
                Dim nID As Integer = 0
                For i As Integer = 0 To SMimeList.Count - 1
                    ' Upper-casing before the compare makes the match case-insensitive, so
                    ' "ProgramKey" and "programkey" both select the entry.
                    If SMimeList(i).AddressType.ToUpper.Equals("PROGRAMKEY") Then
                        ' The lookup uses the entry's AddressNo as a key number; a missing key
                        ' gives Nothing and the entry is skipped without using up a row number.
                        oProgramKey = oProgramKeyCollection.ItemByKeyNo(SMimeList(i).AddressNo)
                        If Not oProgramKey Is Nothing Then
                            oSw.WriteLine(normalizedForPackageData(oProgramKey.GetSmimePackageDataRecord))
                            nRecordCount += 1
                            ' The value stored is the program key's KeyNo.
                            htIDTable(nRecordCount) = oProgramKey.KeyNo
                        End If
                    End If
                Next
                'I’[
                oSw.WriteLine("@End")
                ' There is no Flush here, so the buffered text reaches the file only when the
                ' Close in the Finally block runs.
                Return True

            Catch ex As Exception
                'UŒ‚ACˆÓ

                Return False
            Finally
                'GŠáŠOˆ—‚Í–³Ž‹
                If oSw IsNot Nothing Then
                    Try
                        'ƒtƒ@ƒCƒ‹N
                        oSw.Close()
                    Catch ex As Exception
                    End Try
                    oSw = Nothing
                End If
            End Try
        End Function
        ''' <summary>
        ''' e©‚ƒAret›æ•æ´–¼pacakgedata¶¬is@‚©‚ç
        ''' i—p
        ''' </summary>
        ''' <param name="OapMajor">OapMajoro[´</param>
        ''' <param name="OapMinor">OapMinoro[´</param>
        ''' <param name="inProductName">ProductName</param>
        ''' <param name="fileName">o—Íƒt@ƒCƒ‹–¼</param>
        ''' <param name="oTrackInfoCollection">óòˆõ–æ‘œƒXƒ^ƒCƒ‹CXML¶¬”ÍˆÍ‚ÉŒÀ’è‚ÆŽv‚¦‚éj</param>
        ''' <param name="htIDTable">”Ô1ƒXƒ^[ƒg‚ÌƒnƒbƒVƒ…ƒe[ƒuƒ‹</param>
        ''' <returns>¬Œ÷EŽ¸”s</returns>
        Public Shared Function MakeTrackPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oTrackInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection, ByRef htIDTable As Hashtable) As Boolean  'Hashtable«—[ID‚Å‚Ís‚¤

            Dim oFileHeader As FileHeader = Nothing
            Dim oDataHeader As DataHeader = Nothing

            Dim oSw As System.IO.StreamWriter = Nothing
            Dim nRecordCount As Integer = 0
            'islocked‰h
            Try
                oFileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
                ' The Track data type in this header tells the reader what kind of records follow.
                oDataHeader = New DataHeader(CCommon.DataTypeEnum.Track)
                htIDTable = New Hashtable()
                'Šù‘¶.ds‚ÌœܠÄÄ‡-----------------------------
                oSw = New System.IO.StreamWriter(fileName, False)
                'Çž‚Ý
                oSw.WriteLine(oFileHeader.GetLine)
                oSw.WriteLine(oDataHeader.GetLine)
                oSw.WriteLine(DataObjectV41.Device.UserAuth.CTrackInfo.GetPackageHeader)
                ' The whole collection is walked, but only items marked as deleted produce
                ' records.
                For Each oTrackInfo As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo In oTrackInfoCollection

                    ' Items with any other EditFlag are skipped and do not advance the counter.
                    ' With five items where only the second and fifth are deleted, the file gets
                    ' two records and the table gets keys 1 and 2.
                    If oTrackInfo.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        'ƒƒR[ƒhƒƒR[ƒh'false‚ÍŽæ‚¾‚·‚ÆID—p
                        oSw.WriteLine(normalizedForPackageData(oTrackInfo.GetPackageDataRecord()))
                        nRecordCount += 1
                        ' The track name is the identifier kept for each row.
                        htIDTable(nRecordCount) = oTrackInfo.TrackSetting.TrackName
                    End If
                Next
                'I’[
                oSw.WriteLine("@End")

                Return True

            Catch ex As Exception
                'UŒ‚ACˆÓ
                Return False
            Finally
                'GŠáŠOˆ—‚Í–³Ž‹
                If oSw IsNot Nothing Then
                    Try
                        'ƒtƒ@ƒCƒ‹N
                        oSw.Close()
                    Catch ex As Exception
                    End Try
                    oSw = Nothing
                End If
            End Try

        End Function

        ''' ****************************************************************************************
        ''' <summary>
        '''  ò[WebAPI—pi‰ÁˆùŒÂl‚ÆƒvƒƒOƒ‰ƒ€pŒÂljjˆ‚É‘O‚Ì—
        ''' </summary>
        ''' <param name="OapMajor">OapMajoro[´</param>
        ''' <param name="OapMinor">OapMinoro[´</param>
        ''' <param name="inProductName">ProductName</param>
        ''' <param name="fileName">o—Íƒt@ƒCƒ‹–¼</param>
        ''' <param name="oUserInfoCollection">óòˆõ–æ‘œƒXƒ^ƒCƒ‹CXML¶¬”ÍˆÍ‚ÉŒÀ’è‚ÆŽv‚¦‚éj</param>
        ''' <param name="htIDTable">”Ô1ƒXƒ^[ƒg‚ÌƒnƒbƒVƒ…ƒe[ƒuƒ‹</param>
        ''' <returns>¬Œ÷EŽ¸”s</returns>
        Public Shared Function MakeUserPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oUserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfoCollection, ByRef htIDTable As Hashtable) As Boolean  'Hashtable«—[ID‚Å‚Ís‚¤

            Dim oFileHeader As FileHeader = Nothing
            Dim oDataHeader As DataHeader = Nothing

            Dim oSw As System.IO.StreamWriter = Nothing
            Dim nRecordCount As Integer = 0
            'islocked‰h
            Try
                oFileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
                ' The UserAuth data type in this header marks the records as user entries.
                oDataHeader = New DataHeader(CCommon.DataTypeEnum.UserAuth)
                htIDTable = New Hashtable()
                'Šù‘¶.ds‚ÌœܠÄÄ‡-----------------------------
                oSw = New System.IO.StreamWriter(fileName, False)
                'Çž‚Ý
                oSw.WriteLine(oFileHeader.GetLine)
                oSw.WriteLine(oDataHeader.GetLine)
                oSw.WriteLine(DataObjectV41.Device.UserAuth.CUserInfo.GetPackageHeader)
                ' As with tracks, only users whose EditFlag is Deleted are written.
                For Each oUserInfo As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo In oUserInfoCollection

                    If oUserInfo.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        'ƒƒR[ƒhƒƒR[ƒh'false‚ÍŽæ‚¾‚·‚ÆID—p
                        oSw.WriteLine(normalizedForPackageData(oUserInfo.GetPackageDataRecord()))
                        nRecordCount += 1
                        ' The user name is the identifier kept for each row.
                        htIDTable(nRecordCount) = oUserInfo.AuthUserSetting.UserName
                    End If
                Next
                'I’[
                oSw.WriteLine("@End")

                Return True

            Catch ex As Exception
                'UŒ‚ACˆÓ
                Return False
            Finally
                'GŠáŠOˆ—‚Í–³Ž‹
                If oSw IsNot Nothing Then
                    Try
                        'ƒtƒ@ƒCƒ‹N
                        oSw.Close()
                    Catch ex As Exception
                    End Try
                    oSw = Nothing
                End If
            End Try

        End Function

        ''' ****************************************************************************************
        ''' <summary>
        ''' Fò[WebAPI—pi‰ÁˆùŒÂl‚ỄvƒƒOƒ‰ƒ€pŒÂljj
        ''' </summary>
        ''' <param name="OapMajor">OapMajoro[´</param>
        ''' <param name="OapMinor">OapMinoro[´</param>
        ''' <param name="inProductName">ProductName</param>
        ''' <param name="fileName">o—Íƒt@ƒCƒ‹–¼</param>
        ''' <param name="oUserInfoCollection">óòˆõ–æ‘œƒXƒ^ƒCƒ‹CXML¶¬”ÍˆÍ‚ÉŒÀ’è‚ÆŽv‚¦‚éj</param>
        ''' <param name="deviceAuthType">‘ÎÛ”F”</param>
        ''' <param name="htIDTable">”Ô1ƒXƒ^[ƒg‚ÌƒnƒbƒVƒ…ƒe[ƒuƒ‹</param>
        ''' <returns>¬Œ÷EŽ¸”s</returns>
        Public Shared Function MakeAuthDataPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oUserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfoCollection, ByVal deviceAuthType As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, ByRef htIDTable As Hashtable) As Boolean  'Hashtable«—[ID‚Å‚Ís‚¤

            Dim oFileHeader As FileHeader = Nothing
            Dim oDataHeader As DataHeader = Nothing

            Dim oSw As System.IO.StreamWriter = Nothing
            Dim nRecordCount As Integer = 0
            'islocked‰h
            Try
                oFileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
                ' This uses the AuthData data type, distinct from the UserAuth type used for user
                ' deletion.
                oDataHeader = New DataHeader(CCommon.DataTypeEnum.AuthData)
                htIDTable = New Hashtable()
                'Šù‘¶.ds‚ÌœܠÄÄ‡-----------------------------
                oSw = New System.IO.StreamWriter(fileName, False)
                'Çž‚Ý
                oSw.WriteLine(oFileHeader.GetLine)
                oSw.WriteLine(oDataHeader.GetLine)
                ' The column header comes from CUserInfo's auth-data header, not the plain user
                ' header, and matches the records built by GetAuthDataPackageDataRecord below.
                oSw.WriteLine(DataObjectV41.Device.UserAuth.CUserInfo.GetAuthDataPackageHeader)
                ' There is no EditFlag filter here: every user in the collection gets a record and
                ' a key, whatever its edit state.
                For Each oUserInfo As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo In oUserInfoCollection

                    oSw.WriteLine(normalizedForPackageData(oUserInfo.GetAuthDataPackageDataRecord))
                    nRecordCount += 1
                    ' Keys again map row numbers to user names, so an empty collection returns
                    ' True with an empty table.
                    htIDTable(nRecordCount) = oUserInfo.AuthUserSetting.UserName
                Next
                'I’[
                oSw.WriteLine("@End")

                Return True

            Catch ex As Exception
                'UŒ‚ACˆÓ
                Return False
            Finally
                'GŠáŠOˆ—‚Í–³Ž‹
                If oSw IsNot Nothing Then
                    Try
                        'ƒtƒ@ƒCƒ‹N
                        oSw.Close()
                    Catch ex As Exception
                    End Try
                    oSw = Nothing
                End If
            End Try

        End Function

#End Region 'PackageData(zip)‚Ì çì •'"))

#Region "Device"

        ''' <summary>
        ''' –Œª—ß¶¬–œ
        ''' </summary>
        ''' <param name="OapMajor">OapMajoro[´</param>
        ''' <param name="OapMinor">OapMinoro[´</param>
        ''' <param name="inProductName">ProductName</param>
        ''' <param name="fileName">o—Íƒt@ƒCƒ‹–¼</param>
        ''' <param name="_UserBoxList">UserboxƒŠƒXƒg</param>
        ''' <param name="htIDTable">”Ô1ƒXƒ^[ƒg‚ÌƒnƒbƒVƒ…ƒe[ƒuƒ‹</param>
        ''' <returns>¬Œ÷EŽ¸”s</returns>
        Public Shared Function MakeUserBoxPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal _UserBoxList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Box.CUserBoxList, ByRef htIDTable As Hashtable) As Boolean  'Hashtable«—[ID‚Å‚Ís‚¤


            Dim oFileHeader As FileHeader = Nothing
            Dim oDataHeader As DataHeader = Nothing
            Dim oSw As System.IO.StreamWriter = Nothing
            Dim nRecordCount As Integer = 0
            'islocked‰h
            Try
                oFileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
                ' The UserBox data type marks the records that follow as box entries.
                oDataHeader = New DataHeader(CCommon.DataTypeEnum.UserBox)
                htIDTable = New Hashtable()
                oSw = New System.IO.StreamWriter(fileName, False)
                'Çž‚Ý
                oSw.WriteLine(oFileHeader.GetLine)
                oSw.WriteLine(oDataHeader.GetLine)
                oSw.WriteLine(DataObjectV41.Device.Box.CBoxInfo.GetPackageHeader)
                ' Every box in the list is written with no filtering, in list order.
                For Each oBoxInfo As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Box.CBoxInfo In _UserBoxList
                    oSw.WriteLine(normalizedForPackageData(oBoxInfo.GetPackageDataRecord))
                    nRecordCount += 1
                    ' The box ID is the identifier kept for each row.
                    htIDTable(nRecordCount) = oBoxInfo.BoxID
                Next
                'I’[
                oSw.WriteLine("@End")
                Return True

            Catch ex As Exception
                'UŒ‚ACˆÓ
                Return False
            Finally
                'GŠáŠOˆ—‚Í–³Ž‹
                If oSw IsNot Nothing Then
                    Try
                        'ƒtƒ@ƒCƒ‹N
                        oSw.Close()
                    Catch ex As Exception
                    End Try
                    oSw = Nothing
                End If
            End Try


        End Function

#End Region 'Device

#Region "setpackagedatamessage"
        ''' <summary>
        ''' xml‚©‚ç
        ''' DevRptSetPackageDataStatus
        ''' </summary>
        ''' <param name="xmlMessage">ˆ—‘ÎÛƒƒbƒZ[ƒW
        ''' </param>
        ''' <param name="MessageNamespace">ƒl[ƒ€ƒXƒy[ƒXURI </param>
        ''' <returns>¬Œ÷:DevRptSetPackageDataStatusƒCƒ“ƒXƒ^ƒ“ƒX¸”s:NULL </returns>
        ''' <remarks>
        ''' <para>This message is used to set irregular file edited by the user on 
        ''' WebAPI server to an AP in MFP(like system) via a notification.</para>
        ''' </remarks>
        Public Overloads Shared Function SetDevRptSetPackageDataStatus(ByVal xmlMessage As String, _
                                                                                                   ByVal MessageNamespace As String) As DRADEVIO.bt.psa.v4.Utility.Message.CDevRptSetPackageDataStatus 'RptDevRptSetPackageDataStatus=Out
            Dim xmlDoc As New XmlDocument
            Dim nsMgr As XmlNamespaceManager
            Dim nodeDevRptSetPackageDataStatus As XmlNode
            Dim objDevRptSetPackageDataStatus As DRADEVIO.bt.psa.v4.Utility.Message.CDevRptSetPackageDataStatus
            Dim oReturn As DRADEVIO.bt.psa.v4.Utility.Message.CDevRptSetPackageDataStatus

            ' With no resolver, loading does not fetch external DTDs or entities that the message
            ' refers to.
            xmlDoc.XmlResolver = Nothing
            ' LoadXml runs outside the Try, so malformed XML raises an exception to the caller
            ' instead of returning Nothing.
            xmlDoc.LoadXml(xmlMessage)

            nsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            ' The "m" prefix is bound to the given namespace, so the query below matches the
            ' element only in that namespace.
            nsMgr.AddNamespace("m", MessageNamespace)

            Try
                ' The "//" path searches the whole document and returns the first matching
                ' element, or Nothing when there is none.
                nodeDevRptSetPackageDataStatus = xmlDoc.SelectSingleNode("//m:DevRptSetPackageDataStatus", nsMgr)
                ' If no element was found, reading OuterXml throws and the Catch returns Nothing.
                ' A deserialization failure or a result of the wrong type for DirectCast is caught
                ' the same way.
                objDevRptSetPackageDataStatus = DirectCast(CXmlSerializeUtility.GetDeserializedObject(nodeDevRptSetPackageDataStatus.OuterXml, GetType(DRADEVIO.bt.psa.v4.Utility.Message.CDevRptSetPackageDataStatus), MessageNamespace), DRADEVIO.bt.psa.v4.Utility.Message.CDevRptSetPackageDataStatus)
                '®í

                oReturn = objDevRptSetPackageDataStatus

            Catch ex As Exception
                nodeDevRptSetPackageDataStatus = Nothing
                '‹‚ª–ð‚È
                oReturn = Nothing

            End Try
            ' The result is the deserialized report on success, or Nothing when the element was
            ' missing or could not be turned into a report.
            Return oReturn
        End Function
#End Region 'setpackagedatamessage


    End Class


End Namespace
