' Runs LDAP subtree searches through System.DirectoryServices and returns the hits as a
' two-dimensional string array. The first index selects a search item and the second a hit, with
' one extra slot per hit for the entry path or a leftover value. The item collection held by the
' class decides which attributes are requested and where each one lands, so it must be set before
' Search_AbbrUser or Search_Track is called. GetItemFilter builds escaped filter terms that
' callers can pass in as the filter argument. Search_AbbrUser can also check user certificates
' through checkCert, which passes the bytes through a temporary file and checks the subject mail
' address and the expiry.
Imports DRADEVIO.bt.psa.v2.Library.LDAPSearchLib.Constant
Imports DRADEVIO.bt.psa.v2.Library.LDAPSearchLib.SearchItems
Imports DRADEVIO.bt.psa.v2.Library.LDAPSearchLib.Data.Info
Imports System.DirectoryServices
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates

Public Class CLDAPSearcher

    ''' <summary>
    ''' Its order fixes the first index of every result array. Item j fills slot j and slot Count
    ''' holds the entry path or a leftover value, so the arrays are sized Count+1 in that dimension.
    ''' </summary>
    Private mySearchItemDataCollection As CSearchItemDataCollection = New CSearchItemDataCollection

    ''' <summary>
    ''' Replacing the collection changes the slot layout of the searches that follow.
    ''' </summary>
    Public Property SearchItemDataCollection() As CSearchItemDataCollection
        Get
            Return Me.mySearchItemDataCollection
        End Get
        Set(ByVal value As CSearchItemDataCollection)
            Me.mySearchItemDataCollection = value
        End Set
    End Property

    ''' <summary>
    ''' Builds one parenthesised filter term for an attribute. A blank or whitespace-only value
    ''' gives no term when blnNullSearch is set, and a presence test otherwise. Any other value is
    ''' escaped, not trimmed, and wrapped in wildcards by mode. Example: item cn with value Tan
    ''' gives (cn=*Tan*) for CONTAINS, (cn=Tan) for SAME, (cn=Tan*) for FIRST and (cn=*Tan) for
    ''' LAST. An unknown mode returns an empty string, which adds nothing when concatenated into a
    ''' filter.
    ''' </summary>
    Public Function GetItemFilter(ByVal strFilterItemName As String, _
                                       ByVal strFilterValue As String, _
                                       ByVal intSerchFilterMode As Fixed.SEARCH_FILTER_MODE, _
                                       ByVal blnNullSearch As Boolean) As String

        ' Trim is used only for this test, so a Nothing value throws here.
        If strFilterValue.Trim() = "" Then
            If blnNullSearch Then
                Return ""
            Else
                Return "(" & strFilterItemName & "=*)"
            End If
        End If

        ' Escaping runs before the wildcards are added, so a literal * in the value cannot act as
        ' a wildcard.
        strFilterValue = EscapeFilterValue(strFilterValue)

        Select Case intSerchFilterMode
            Case Fixed.SEARCH_FILTER_MODE.CONTAINS
                Return "(" & strFilterItemName & "=" & "*" & strFilterValue & "*)"
            Case Fixed.SEARCH_FILTER_MODE.SAME
                Return "(" & strFilterItemName & "=" & strFilterValue & ")"
            Case Fixed.SEARCH_FILTER_MODE.FIRST
                Return "(" & strFilterItemName & "=" & strFilterValue & "*)"
            Case Fixed.SEARCH_FILTER_MODE.LAST
                Return "(" & strFilterItemName & "=" & "*" & strFilterValue & ")"
            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' Replaces each character that has a special meaning in a search filter with a backslash and
    ''' its two-digit hex code, and leaves every other character as it is. Example: a*(b) becomes
    ''' a\2a\28b\29.
    ''' </summary>
    Private Function EscapeFilterValue(ByVal strValue As String) As String
        Dim sb As New System.Text.StringBuilder()
        For Each c As Char In strValue
            Select Case c
                Case "\"c
                    sb.Append("\5c")
                Case "*"c
                    sb.Append("\2a")
                Case "("c
                    sb.Append("\28")
                Case ")"c
                    sb.Append("\29")
                Case ControlChars.NullChar
                    sb.Append("\00")
                Case Else
                    sb.Append(c)
            End Select
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Searches any object class under the configured root and returns the hits in
    ''' strSearchArrayData as (item, hit). It loads each configured item plus helper attributes,
    ''' which supply fallback values for the department and name slots. When intNecessaryPoint is
    ''' zero or more, hits whose value in that slot is empty are dropped. When X509List is given,
    ''' certificate values are checked and collected by hit index instead of being stored in the
    ''' array. On any failure the array is set to Nothing and a status is returned.
    ''' </summary>
    Public Function Search_AbbrUser(ByVal objProviderDataInfo As CProviderDataInfo, _
                                    ByVal strFilters As String, _
                                    ByVal intNecessaryPoint As Integer, _
                                    ByRef strSearchArrayData(,) As String, _
                                    Optional ByRef X509List As Hashtable = Nothing) As Fixed.ESearchStatus

        Try

            ' One hit row exists from the start. Rows are added with ReDim Preserve, which can
            ' only grow the last dimension, so hits run along the second index.
            Dim strSearchData(mySearchItemDataCollection.Count, 0) As String

            'ルートパス等（ADsPath）作成
            Dim strADsPath As String = GetADsPath(objProviderDataInfo.ServerAddress, objProviderDataInfo.PortNumber, objProviderDataInfo.SerchRoot)

            '認証タイプ
            Dim objProtocol As System.DirectoryServices.AuthenticationTypes
            ' An Auth value outside these three cases leaves objProtocol at its default of zero,
            ' AuthenticationTypes.None. The SSL flag only adds Encryption; the port in the path is
            ' used as given.
            Select Case objProviderDataInfo.Auth
                Case Parameter.ProviderAuthentication.ANONYMOUS
                    objProtocol = AuthenticationTypes.Anonymous
                Case Parameter.ProviderAuthentication.SIMPLE
                    If objProviderDataInfo.SSL = 0 Then '0:非SSL
                        objProtocol = AuthenticationTypes.FastBind
                    Else
                        objProtocol = AuthenticationTypes.Encryption
                    End If
                Case Parameter.ProviderAuthentication.NTLM
                    If objProviderDataInfo.SSL = 0 Then '0:非SSL
                        objProtocol = AuthenticationTypes.Secure
                    Else
                        objProtocol = AuthenticationTypes.Secure Or AuthenticationTypes.Encryption
                    End If
            End Select

            'ディレクトリエントリ
            Using mEntry As DirectoryEntry = New DirectoryEntry(strADsPath, objProviderDataInfo.UserName, objProviderDataInfo.Password, objProtocol)

            '検索オブジェクト
            Using mSeacher As DirectorySearcher = New DirectorySearcher(mEntry)

            'フィルタ
            If strFilters = "" Then
                ' strFilters must already be one or more complete parenthesised terms, since it is
                ' placed inside an AND. Example: (cn=*Tan*) gives (&(objectClass=*)(cn=*Tan*)).
                mSeacher.Filter = "(objectClass=*)"
            Else
                mSeacher.Filter = "(&(objectClass=*)" & strFilters & ")"
            End If

            '---------------------------------------------------------------------------------------
            '属性（所属、名前）※所属/名前は優先順あり

            Dim intSerchAttrDeptPoint As Integer = -1 '所属 1st
            ' These four indexes record which item slots receive values from attributes other than
            ' their own item name, with -1 meaning no such slot. They are set while the attribute
            ' list is built and read for every hit.
            Dim intSerchAttrDeptPoint2 As Integer = -1 '所属 2nd
            Dim intSerchAttrNamePoint As Integer = -1 '名前 1st
            Dim intSerchAttrNamePoint2 As Integer = -1  '名前 2nd
            ' Holds the hit index, as text, used as the X509List key for an accepted certificate.
            Dim intPkiuser As String = ""
            For j As Integer = 0 To mySearchItemDataCollection.Count - 1

                ' Every item attribute is requested. The extra attributes added below serve only
                ' the fallbacks in the result loop.
                mSeacher.PropertiesToLoad.Add(mySearchItemDataCollection(j).ItemName)

                ' An OU item also requests the department attribute and becomes the first
                ' department slot, whatever was set there before.
                If mySearchItemDataCollection(j).ItemName = Constant.Parameter.Attributes.OU Then
                    mSeacher.PropertiesToLoad.Add(Parameter.Attributes.DEPARTMENT)
                    intSerchAttrDeptPoint = j '所属有無によるセットなし
                    If intSerchAttrDeptPoint = -1 Then
                        intSerchAttrDeptPoint = j
                    End If
                End If

                ' An OU2 item becomes the first department slot if none is set yet. Otherwise it
                ' becomes the second slot and also requests OU, whose values then fill it.
                If mySearchItemDataCollection(j).ItemName = Constant.Parameter.Attributes.OU2 Then
                    mSeacher.PropertiesToLoad.Add(Parameter.Attributes.DEPARTMENT)
                    If intSerchAttrDeptPoint = -1 Then
                        intSerchAttrDeptPoint = j '所属有無によるセットなし
                    Else
                        mSeacher.PropertiesToLoad.Add(Parameter.Attributes.OU)
                        intSerchAttrDeptPoint2 = j
                    End If
                End If
                ' Each CN item requests uid. The first CN item becomes the first name slot and any
                ' later one the second.
                If mySearchItemDataCollection(j).ItemName = Constant.Parameter.Attributes.CN Then
                    mSeacher.PropertiesToLoad.Add(Parameter.Attributes.Uid)
                    If intSerchAttrNamePoint = -1 Then
                        intSerchAttrNamePoint = j
                    Else
                        intSerchAttrNamePoint2 = j '名前有無によるセットあり(仮)
                    End If
                End If

            Next

            '---------------------------------------------------------------------------------------

            '最大ヒット数
            mSeacher.SizeLimit = objProviderDataInfo.MaxHitNumber

            'キャッシュ
            mSeacher.CacheResults = True

            '参照
            mSeacher.ReferralChasing = DirectoryServices.ReferralChasingOption.All

            '属性値
            mSeacher.PropertyNamesOnly = False

            'タイムアウト
            mSeacher.ClientTimeout = New System.TimeSpan((10000 * 1000) * objProviderDataInfo.Timeout)

            'タイムアウト
            mSeacher.ServerTimeLimit = New System.TimeSpan((10000 * 1000) * objProviderDataInfo.Timeout)
            '検索範囲
            mSeacher.SearchScope = DirectoryServices.SearchScope.Subtree

            '検索
            Dim i As Integer = 0
            ' The timeouts above are counted in 100 ns ticks, where 10000*1000 ticks make one
            ' second, so a Timeout of 30 sets both the client and server limits to 30 seconds.
            ' FindAll returns at most MaxHitNumber entries, and Using disposes the collection.
            Using objResults As SearchResultCollection = mSeacher.FindAll
            For Each objSearchResult As System.DirectoryServices.SearchResult In objResults

                ' Each hit adds one row of Count+1 empty slots before its values are written.
                ReDim Preserve strSearchData(mySearchItemDataCollection.Count, i)

                '１検索結果

                Dim mResultPropColl As ResultPropertyCollection = objSearchResult.Properties
                ' The mail value is read before the attribute loop so that a certificate
                ' enumerated before the mail attribute can still be compared with it. Only the
                ' first mail value is used here.
                Dim mail As String = ""
                If mResultPropColl.Contains(Constant.Parameter.Attributes.MAIL.ToUpper()) Then
                    mail = mResultPropColl.Item(Constant.Parameter.Attributes.MAIL)(0).ToString()
                End If
                '属性名
                For Each strName As String In mResultPropColl.PropertyNames

                    '属性値
                    For Each objValues As Object In mResultPropColl.Item(strName)

                        'ItemNameに完全一致するものを検索
                        For n As Integer = 0 To mySearchItemDataCollection.Count - 1
                            ' Names are compared in upper case, so item names may differ in case
                            ' from the directory's attribute names. A multi-valued attribute
                            ' writes each value into the same slot, so the last value stays.
                            If strName.ToUpper = mySearchItemDataCollection(n).ItemName.ToUpper Then
                                ' When mail is itself a configured item, its value also updates
                                ' the address used by the certificate check.
                                If strName.ToUpper = Constant.Parameter.Attributes.MAIL.ToUpper Then
                                    If Not objValues Is Nothing Then
                                        mail = objValues
                                    End If
                                End If
                                ' When X509List is given, certificate values never go into the
                                ' result array. A value that passes checkCert is stored under
                                ' the hit's column index as text, e.g. "0" for the first hit,
                                ' and a key already present is never overwritten. Without
                                ' X509List a binary value is stored as Base64 text and any
                                ' other value like any other item.
                                If Not X509List Is Nothing AndAlso strName.ToUpper = Constant.Parameter.Attributes.PKIUSER.ToUpper AndAlso Not objValues Is Nothing Then
                                    ' A value for this attribute that is not a byte array makes
                                    ' CType throw, which ends the whole search with ERROR_OTHER.
                                    Dim certBytes As Byte() = CType(objValues, Byte())
                                    ' checkCert may replace certBytes with the certificate's raw
                                    ' encoding, so the stored bytes are in that form rather than
                                    ' exactly as read from the directory.
                                    If checkCert(mail, certBytes) Then
                                        intPkiuser = CStr(i)
                                        If False = X509List.ContainsKey(intPkiuser) Then
                                            X509List.Item(intPkiuser) = certBytes
                                        End If
                                    End If
                                ElseIf TypeOf objValues Is Byte() Then
                                    strSearchData(n, i) = System.Convert.ToBase64String(CType(objValues, Byte()))
                                Else
                                    ' The assignment converts the value to String at run time, so
                                    ' numbers are stored as their text form.
                                    strSearchData(n, i) = objValues
                                End If
                            End If
                        Next n

                        'ItemNameでは設定できなかった分（優先順あり）
                        If strName.ToUpper = Constant.Parameter.Attributes.DEPARTMENT.ToUpper Then
                            If Not intSerchAttrDeptPoint = -1 Then
                                strSearchData(intSerchAttrDeptPoint, i) = objValues
                            End If
                        ElseIf strName.ToUpper = Constant.Parameter.Attributes.OU.ToUpper Then
                            If Not intSerchAttrDeptPoint2 = -1 Then
                                strSearchData(intSerchAttrDeptPoint2, i) = objValues
                            End If
                        ElseIf strName.ToUpper = Constant.Parameter.Attributes.Uid.ToUpper Then
                            If Not intSerchAttrNamePoint = -1 Then
                                ' uid fills the first name slot only while it is still empty, so a
                                ' CN value already written there is kept.
                                If strSearchData(intSerchAttrNamePoint, i) = "" Then
                                    strSearchData(intSerchAttrNamePoint, i) = objValues
                                End If
                            End If

                            ' The second name slot takes uid only while the first name slot is
                            ' empty.
                            If Not intSerchAttrNamePoint2 = -1 Then
                                If strSearchData(intSerchAttrNamePoint, i) = "" Then
                                    strSearchData(intSerchAttrNamePoint2, i) = objValues
                                End If
                            End If
                        ElseIf strName.ToUpper = "adspath".ToUpper Then
                            ' The entry path always takes the extra last slot and replaces any
                            ' leftover value written there before.
                            strSearchData(mySearchItemDataCollection.Count, i) = objValues
                        ElseIf strName.ToUpper = Constant.Parameter.Attributes.PKIUSER.ToUpper Then
                        Else
                            ' Any other attribute, including configured items such as cn, fills
                            ' the last slot only while it is empty. The result is the first such
                            ' value unless adspath arrives and replaces it.
                            If (strSearchData(mySearchItemDataCollection.Count, i) = "") Then
                                strSearchData(mySearchItemDataCollection.Count, i) = objValues
                            End If
                        End If

                    Next objValues

                Next strName

                ' i is both the row index and, after the loop, the hit count.
                i = i + 1

            Next objSearchResult

            '結果リスト作成
            If (intNecessaryPoint > -1) And Not (i <= 0) Then
                ' Compaction copies, in order, only the hits whose slot intNecessaryPoint is
                ' non-empty. Example: with three hits where only rows 0 and 2 have that slot set,
                ' intNewLineCount ends at 2, the array grows to three rows and is trimmed back to
                ' two, and i becomes 2. X509List keys keep the hit indexes from before compaction.
                ' An intNecessaryPoint above Count throws, and the search returns ERROR_OTHER.
                Dim intNewLineCount As Integer = 0
                Dim strNewArray(mySearchItemDataCollection.Count, intNewLineCount) As String
                For [iN] As Integer = 0 To CInt(strSearchData.GetUpperBound(1))
                    If Not strSearchData(intNecessaryPoint, [iN]) = "" Then
                        '比較要素ありアイテム値空でなければ追加
                        For ii As Integer = 0 To CInt(strSearchData.GetUpperBound(0))
                            strNewArray(ii, intNewLineCount) = strSearchData(ii, [iN])
                        Next ii
                        intNewLineCount = intNewLineCount + 1
                        ReDim Preserve strNewArray(mySearchItemDataCollection.Count, intNewLineCount)
                    Else
                    End If
                Next [iN]
                ' If no hit survives, i becomes 0 so that the no-data branch below returns and the
                ' unfiltered array is not handed out.
                If intNewLineCount = 0 Then
                    i = 0
                Else
                    i = intNewLineCount
                    ' The copy loop always leaves one spare row after the last hit, which is
                    ' removed here.
                    ReDim Preserve strNewArray(mySearchItemDataCollection.Count, intNewLineCount - 1)
                    strSearchData = strNewArray

                End If
            End If
            'ヒット数０
            If i = 0 Then
                ' Exit Function inside the Using blocks still disposes the results, the searcher
                ' and the entry.
                strSearchArrayData = Nothing
                Search_AbbrUser = Fixed.ESearchStatus.ERROR_NO_DATA
                Exit Function
            End If

            '正常終了
            strSearchArrayData = strSearchData
            Search_AbbrUser = Fixed.ESearchStatus.OK

            End Using
            End Using
            End Using

        Catch ex As System.Runtime.InteropServices.COMException '通信失敗

            ' The Windows provider raises COMException for bind and search failures. The three
            ' listed codes map to specific statuses and every other code to ERROR_OTHER.
            strSearchArrayData = Nothing

            Select Case ex.ErrorCode
                Case -2147016646 'Server Down相当
                    Return Fixed.ESearchStatus.ERROR_NO_SERVER
                Case -2147023570 '認証エラー相当
                    Return Fixed.ESearchStatus.ERROR_ATTESTATION
                Case -2147016656 '該当オブジェクトなし
                    Return Fixed.ESearchStatus.ERROR_NO_OBJECT
                Case Else
                    Return Fixed.ESearchStatus.ERROR_OTHER
            End Select

        Catch ex As Exception When ex.GetType.FullName = "Novell.Directory.Ldap.LdapException" '通信失敗(Mono)

            ' The exception is matched by type name, so the Novell assembly does not need to be
            ' referenced.
            strSearchArrayData = Nothing

            Return GetLdapErrorStatus(ex)

        Catch ex As Exception 'その他(フィルタ不正、ADsPath不正、ServerAddress不正)

            ' Any other exception, such as a bad filter or path, a Nothing argument or an index
            ' out of range, ends with ERROR_OTHER and no array.
            strSearchArrayData = Nothing

            Return Fixed.ESearchStatus.ERROR_OTHER

        End Try

    End Function

    ''' <summary>
    ''' Uses the same connection, timeouts and result layout as Search_AbbrUser, but returns only
    ''' organizationalUnit entries and has no fallbacks, hit filtering or certificate handling. A
    ''' value whose attribute name matches no item goes into the last slot and replaces any earlier
    ''' one there, so the last unmatched value enumerated stays.
    ''' </summary>
    Public Function Search_Track(ByVal objProviderDataInfo As CProviderDataInfo, _
                                    ByVal strFilters As String, _
                                    ByRef strSearchArrayData(,) As String) As Fixed.ESearchStatus

        Try

            Dim strSearchData(mySearchItemDataCollection.Count, 0) As String

            'ルートパス等（ADsPath）作成
            Dim strADsPath As String = GetADsPath(objProviderDataInfo.ServerAddress, objProviderDataInfo.PortNumber, objProviderDataInfo.SerchRoot)

            '認証タイプ
            Dim objProtocol As System.DirectoryServices.AuthenticationTypes
            Select Case objProviderDataInfo.Auth
                Case Parameter.ProviderAuthentication.ANONYMOUS
                    objProtocol = AuthenticationTypes.Anonymous
                Case Parameter.ProviderAuthentication.SIMPLE
                    If objProviderDataInfo.SSL = 0 Then '0:非SSL
                        objProtocol = AuthenticationTypes.FastBind
                    Else
                        objProtocol = AuthenticationTypes.Encryption
                    End If
                Case Parameter.ProviderAuthentication.NTLM
                    If objProviderDataInfo.SSL = 0 Then '0:非SSL
                        objProtocol = AuthenticationTypes.Secure
                    Else
                        objProtocol = AuthenticationTypes.Secure Or AuthenticationTypes.Encryption
                    End If
            End Select

            'ディレクトリエントリ
            Using mEntry As DirectoryEntry = New DirectoryEntry(strADsPath, objProviderDataInfo.UserName, objProviderDataInfo.Password, objProtocol)

            '検索オブジェクト
            Using mSeacher As DirectorySearcher = New DirectorySearcher(mEntry)

            'フィルタ
            If strFilters = "" Then
                ' With no extra terms, only organizational units are returned. Extra terms are
                ' ANDed as in Search_AbbrUser.
                mSeacher.Filter = "(objectClass=organizationalUnit)"
            Else
                mSeacher.Filter = "(&(objectClass=organizationalUnit)" & strFilters & ")"
            End If

            '---------------------------------------------------------------------------------------
            '属性

            Dim i As Integer

            ' Only the item attributes are requested here.
            For j As Integer = 0 To mySearchItemDataCollection.Count - 1
                mSeacher.PropertiesToLoad.Add(mySearchItemDataCollection(j).ItemName)
            Next j

            '---------------------------------------------------------------------------------------

            '最大ヒット数
            mSeacher.SizeLimit = objProviderDataInfo.MaxHitNumber

            'キャッシュ
            mSeacher.CacheResults = True

            '参照
            mSeacher.ReferralChasing = DirectoryServices.ReferralChasingOption.All

            '属性値
            mSeacher.PropertyNamesOnly = False

            'タイムアウト
            mSeacher.ClientTimeout = New System.TimeSpan((10000 * 1000) * objProviderDataInfo.Timeout)

            'タイムアウト
            mSeacher.ServerTimeLimit = New System.TimeSpan((10000 * 1000) * objProviderDataInfo.Timeout)
            '検索範囲
            mSeacher.SearchScope = DirectoryServices.SearchScope.Subtree

            '検索
            i = 0
            Using objResults As SearchResultCollection = mSeacher.FindAll
            For Each objSearchResult As System.DirectoryServices.SearchResult In objResults

                ReDim Preserve strSearchData(mySearchItemDataCollection.Count, i)

                '１検索結果
                Dim mResultPropColl As ResultPropertyCollection = objSearchResult.Properties

                '属性名
                For Each strName As String In mResultPropColl.PropertyNames

                    '属性値
                    For Each objValues As Object In mResultPropColl.Item(strName)

                        ' Reset for each value, so every value is tested against all items on its
                        ' own.
                        Dim blnIsMatch As Boolean = False

                        'ItemNameに完全一致する（Ex.OU,CN,DisplayName）
                        For n As Integer = 0 To mySearchItemDataCollection.Count - 1
                            If strName.ToUpper = mySearchItemDataCollection(n).ItemName.ToUpper Then
                                strSearchData(n, i) = objValues
                                blnIsMatch = True
                            End If
                        Next n

                        'ItemNameと一致しない
                        If Not blnIsMatch Then
                            strSearchData(mySearchItemDataCollection.Count, i) = objValues
                        End If

                    Next objValues

                Next strName

                ' The hit count; zero leads to ERROR_NO_DATA below.
                i = i + 1

            Next objSearchResult

            'ヒット数０
            If i = 0 Then
                strSearchArrayData = Nothing
                Search_Track = Fixed.ESearchStatus.ERROR_NO_DATA
                Exit Function
            End If

            '正常終了
            strSearchArrayData = strSearchData
            Search_Track = Fixed.ESearchStatus.OK

            End Using
            End Using
            End Using

        Catch ex As System.Runtime.InteropServices.COMException '通信失敗

            strSearchArrayData = Nothing

            Select Case ex.ErrorCode
                Case -2147016646 'Server Down相当
                    Return Fixed.ESearchStatus.ERROR_NO_SERVER
                Case -2147023570 '認証エラー相当
                    Return Fixed.ESearchStatus.ERROR_ATTESTATION
                Case -2147016656 '該当オブジェクトなし
                    Return Fixed.ESearchStatus.ERROR_NO_OBJECT
                Case Else
                    Return Fixed.ESearchStatus.ERROR_OTHER
            End Select

        Catch ex As Exception When ex.GetType.FullName = "Novell.Directory.Ldap.LdapException" '通信失敗(Mono)

            strSearchArrayData = Nothing

            Return GetLdapErrorStatus(ex)

        Catch ex As Exception 'その他(フィルタ不正、ADsPath不正、ServerAddress不正)

            strSearchArrayData = Nothing

            Return Fixed.ESearchStatus.ERROR_OTHER

        End Try

    End Function

    ''' <summary>
    ''' Under Mono, System.DirectoryServices reports a failed connect, bind or search as
    ''' Novell.Directory.Ldap.LdapException with the LDAP result code instead of the COMException
    ''' that Windows raises; the codes map to the same statuses.
    ''' </summary>
    Private Shared Function GetLdapErrorStatus(ByVal ex As Exception) As Fixed.ESearchStatus
        ' ResultCode is read by late binding on Object, so no compile-time reference to the Novell
        ' type is needed.
        Select Case CInt(CObj(ex).ResultCode)
            Case 91 'Connect Error
                Return Fixed.ESearchStatus.ERROR_NO_SERVER
            Case 49 'Invalid Credentials
                Return Fixed.ESearchStatus.ERROR_ATTESTATION
            Case 32 'No Such Object
                Return Fixed.ESearchStatus.ERROR_NO_OBJECT
            Case Else
                Return Fixed.ESearchStatus.ERROR_OTHER
        End Select
    End Function

    ''' <summary>
    ''' Returns True only for values whose run-time type is exactly String or Int32, compared by
    ''' full type name. A Nothing argument throws.
    ''' </summary>
    Private Function IsString(ByVal objObject As Object) As Boolean

        Dim strType As String = objObject.GetType.ToString

        If strType = "System.String" Then
            Return True
        ElseIf strType = "System.Int32" Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Builds the provider path from the protocol prefix, the server and the port, adding the
    ''' search root after a slash when one is given. Example: server srv, port 389 and root
    ''' dc=example,dc=com give the prefix followed by srv:389/dc=example,dc=com. The port is
    ''' inserted as text without any checks.
    ''' </summary>
    Private Function GetADsPath(ByVal strServerAddress As String, _
                                       ByVal strPortNumber As String, _
                                       Optional ByVal strSerchRoot As String = "") As String

        Try

            Dim strADsPath As String = Constant.Parameter.ProviderProtocol.LDAP & strServerAddress & ":" & strPortNumber

            If Not strSerchRoot = "" Then
                strADsPath = strADsPath & "/" & strSerchRoot
            End If

            Return strADsPath

        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' 証明書チェック
    ''' </summary>
    Private Function checkCert(ByVal strMailAddress As String, ByRef certData As Byte()) As Boolean
        '一時ファイルパス生成
        Dim tempFileName As String = CreateTempFile()

        ' The bytes go through a temporary file because the first parse uses
        ' X509Certificate.CreateFromCertFile, which reads from a path.
        Dim fs As System.IO.FileStream = System.IO.File.Create(tempFileName)
        Try
            fs.Write(certData, 0, certData.Length)
        Catch ex As Exception
            Return False
        Finally
            fs.Close()
        End Try

        ' A CryptographicException means the file is not in a form CreateFromCertFile accepts, so
        ' the bytes are tried as PEM text below. Any other exception rejects the certificate.
        Dim contentsErr As Boolean = False
        Dim certObject As X509Certificate = Nothing
        Try
            certObject = X509Certificate.CreateFromCertFile(tempFileName)
        Catch ex As CryptographicException
            contentsErr = True
        Catch ex As Exception
            Return False
        End Try

        Try
            If (contentsErr) Then
                'contents error
                Dim fileReader As New System.IO.FileStream(tempFileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                Dim length As Integer = CInt(fileReader.Length)
                Dim outByte As Byte()
                ReDim outByte(length - 1)
                length = fileReader.Read(outByte, 0, length)
                fileReader.Close()
                Dim pemString As String = System.Text.Encoding.ASCII.GetString(outByte)
                ' Everything from the BEGIN marker on, with both markers removed, is decoded as
                ' Base64. Without a BEGIN marker, IndexOf gives -1, Substring throws, and the
                ' catch returns False; empty input ends the same way.
                Dim startPos As Integer = pemString.IndexOf("-----BEGIN CERTIFICATE-----")
                Dim engine As New System.Text.StringBuilder(pemString.Substring(startPos))
                engine.Replace("-----BEGIN CERTIFICATE-----", "")
                engine.Replace("-----END CERTIFICATE-----", "")
                outByte = System.Convert.FromBase64String(engine.ToString())
                certObject = Nothing
                certObject = New X509Certificate2(outByte)
            End If
            '証明書のメールアドレスをチェック
            If Not strMailAddress = GetMailAddressFromCertName(certObject.Subject) Then 'SubjectからE部分を取得
                Return False
            End If

            '証明書の有効期限
            Dim dtEndDate As DateTime = certObject.GetExpirationDateString()
            If dtEndDate < DateTime.Now Then
                Return False
            End If

            ' certData is ByRef, so the caller receives the certificate's raw encoding, even when
            ' the input was PEM text.
            certData = certObject.GetRawCertData()
        Catch ex As Exception
            Return False
        Finally
            ' The temporary file is removed here whatever the outcome of this last block.
            If (System.IO.File.Exists(tempFileName)) Then System.IO.File.Delete(tempFileName)
        End Try
        Return True
    End Function

    ''' <summary>
    ''' 一時ファイルパスを作成する
    ''' </summary>
    Private Function CreateTempFile() As String
        ' GetTempFileName creates an empty file with a unique name. Deleting it keeps only the
        ' name, which checkCert then creates again with File.Create.
        Dim strTempFilePath As String = System.IO.Path.GetTempFileName()
        If (System.IO.File.Exists(strTempFilePath)) Then System.IO.File.Delete(strTempFilePath)
        Return strTempFilePath
    End Function

    ''' <summary>
    ''' Subject部分からメールアドレスを取得
    ''' </summary>
    Private Function GetMailAddressFromCertName(ByVal cert As String) As String
        Dim hash As New Hashtable()
        Try
            Dim subObjects() As String = cert.Split(","c)
            For Each obj As String In subObjects
                Dim _Mail() As String = obj.Split("="c)
                If (_Mail.Length = 2 AndAlso "E".Equals(_Mail(0).Trim.ToUpper)) Then
                    Return _Mail(1)
                End If
            Next
            Return ""
        Catch ex As Exception
            Return ""
        End Try
    End Function

End Class
