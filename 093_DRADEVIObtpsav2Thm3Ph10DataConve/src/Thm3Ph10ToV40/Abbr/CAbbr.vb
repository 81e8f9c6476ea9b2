' Converts address-book abbreviation records from a CABUDataCollection into v4 CAbbr address
' objects. CreateCollection builds a fresh collection, while MoveCollection writes converted
' records into existing slots of a v4 collection whose EditFlag is Deleted or NotRegistered. Both
' keep only records whose EditMode is Add, Change or Read, pass each one through IsEnabledComMode,
' and then hand it to ConvertItem. ConvertItem fills one target object in place: it maps the edit
' mode to an EditFlag, copies the name and search key, and copies the destination settings chosen
' by the communication mode string. GetSearchKeyMultiByte sorts a name into a group label by its
' first character.
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.ABU.Data
Imports DRADEVIO.bt.psa.v3.PsaV1Plus.Thames3.ABU.Data.Info


Namespace Thm3Ph10ToV40.Abbr

    ''' <summary>
    ''' Holds only Shared members and no state, so every call works solely on the collections and
    ''' objects passed in.
    ''' </summary>
    Public Class CAbbr

        Public Shared Function CreateCollection( _
                ByVal objTigrisAbbrCollection As CABUDataCollection) As v4.DataObjectV40.Device.Address.CAbbrCollection

            Dim objAbbrCollection As New v4.DataObjectV40.Device.Address.CAbbrCollection
            Dim objAbbr As CABUDataInfo
            Dim objItem As v4.DataObjectV40.Device.Address.CAbbr

            For Each objAbbr In objTigrisAbbrCollection

                ' A new target is made for every source record, including records the edit-mode
                ' filter then skips; only converted targets are added.
                objItem = New v4.DataObjectV40.Device.Address.CAbbr

                ' Records in Delete or None mode match no Case and are left out, so the result can
                ' be shorter than the source; source order is kept.
                Select Case objAbbr.EditMode
                    Case CABUDataInfo.EEditMode.Add,
                         CABUDataInfo.EEditMode.Change,
                         CABUDataInfo.EEditMode.Read
                        If IsEnabledComMode(objAbbr) = True Then
                            objAbbrCollection.Add(ConvertItem(objAbbr, objItem))
                        End If

                End Select

            Next

            Return objAbbrCollection

        End Function

        ''' <summary>
        ''' Reuses free slots instead of appending. It first gathers the indexes of Deleted or
        ''' NotRegistered items from intStartIndex on, then fills them in ascending order with
        ''' converted source records, and returns how many slots were filled.
        ''' </summary>
        Public Shared Function MoveCollection( _
                ByVal objTigrisAbbrCollection As CABUDataCollection, _
                ByVal objUnityAbbrCollection As v4.DataObjectV40.Device.Address.CAbbrCollection, _
                ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            ' Stays unallocated when no slot qualifies; the intMoveCount check below keeps it from
            ' being read in that case.
            Dim arrMoveIndex() As Integer
            Dim intMoveCount As Integer = 0
            Dim intExecCount As Integer = 0
            Dim objAbbr As CABUDataInfo

            With objUnityAbbrCollection

                ' The scan only runs when intStartIndex is below Count. For example, with
                ' Count 10 and a start of 10, nothing is moved and 0 is returned.
                If intStartIndex < .Count Then

                    For i = intStartIndex To .Count - 1

                        Select Case .Item(i).EditFlag
                            Case v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                 v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                                ' Grows the array by one element per match, so its length equals
                                ' intMoveCount after each append.
                                ReDim Preserve arrMoveIndex(intMoveCount)
                                arrMoveIndex(intMoveCount) = i
                                intMoveCount += 1

                        End Select

                    Next

                    If intMoveCount > 0 Then

                        For Each objAbbr In objTigrisAbbrCollection

                            Select Case objAbbr.EditMode
                                Case CABUDataInfo.EEditMode.Add, _
                                     CABUDataInfo.EEditMode.Change, _
                                     CABUDataInfo.EEditMode.Read
                                    If IsEnabledComMode(objAbbr) = True Then
                                        ' This is checked before converting, so the loop ends at
                                        ' the first eligible record that has no free slot left;
                                        ' extra records are dropped, not appended. Example: start
                                        ' 2, Count 6, slots 3 and 5 Deleted gives arrMoveIndex {3,
                                        ' 5}; with four eligible source records the first two fill
                                        ' 3 and 5, the third hits Exit For, and 2 is returned.
                                        If intExecCount >= intMoveCount Then Exit For
                                        ' ConvertItem overwrites the existing slot object, so any
                                        ' field it doesn't assign for this record keeps the slot's
                                        ' earlier value.
                                        ConvertItem(objAbbr, .Item(arrMoveIndex(intExecCount)))
                                        intExecCount += 1
                                    End If

                            End Select

                        Next

                    End If

                End If

            End With

            Return intExecCount

        End Function

        ''' <summary>
        ''' Returns True for every record as written, so the checks in both collection methods let
        ''' each Add, Change or Read record through.
        ''' </summary>
        Private Shared Function IsEnabledComMode(ByVal objTigrisAbbr As CABUDataInfo) As Boolean

            Dim blnRet As Boolean = True

            Return blnRet

        End Function

        ''' <summary>
        ''' Writes into the object passed in and returns that same reference, so CreateCollection
        ''' can add the result directly and MoveCollection can update a slot in place. Fields are
        ''' set only in matching cases, so an unmatched value leaves the existing field untouched.
        ''' </summary>
        Public Shared Function ConvertItem( _
                ByVal objTigrisAbbr As CABUDataInfo, _
                ByRef objUnityAbbr As v4.DataObjectV40.Device.Address.CAbbr) As v4.DataObjectV40.Device.Address.CAbbr

            With objUnityAbbr

                ' Any EditMode outside these five leaves EditFlag as it was; both callers only
                ' pass Add, Change or Read records.
                Select Case objTigrisAbbr.EditMode
                    Case CABUDataInfo.EEditMode.Change
                        .EditFlag = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case CABUDataInfo.EEditMode.Delete
                        .EditFlag = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Case CABUDataInfo.EEditMode.Add
                        .EditFlag = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                    Case CABUDataInfo.EEditMode.None
                        .EditFlag = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Case CABUDataInfo.EEditMode.Read
                        .EditFlag = v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                End Select

                '***************************************************************
                '* 名称
                '***************************************************************

                Select Case objTigrisAbbr.Info.OneTouchType
                    ' Name comes from TanName or ProName according to OneTouchType; any other type
                    ' leaves Name unchanged.
                    Case "TAN"
                        .Name = objTigrisAbbr.Info.TanName
                    Case "PRO"
                        .Name = objTigrisAbbr.Info.ProName
                End Select


                ' SubName is copied as is, whatever the OneTouchType.
                .SearchKey = objTigrisAbbr.Info.SubName

                '***************************************************************
                '* WellUse
                '***************************************************************

                '1.0.0.14
                'WellUse設定に変更
                .WellUse = False

                .EnableCommunicationSetting = ""


                '***************************************************************
                '* 宛先設定情報
                '***************************************************************

                '------------------------------------------------------
                'Tigrisの通信モード毎のデータを設定
                With .SendConfiguration.AddressInfo

                    ' ComMode selects which SendInfo branch feeds the address. Every matched mode
                    ' sets SendMode except ScanToHDD, Scanner and IP-Relay, which set nothing, so
                    ' SendMode keeps its prior value for those modes.
                    Select Case objTigrisAbbr.Info.ComMode
                        Case "PC(Email)"

                            '送信モード
                            .SendMode = "Email"

                            'Eメール送信 2006/05/11
                            .EmailMode.ToInfo = objTigrisAbbr.Abbr.SendInfo.EmailToPC.Address

                        Case "ScanToFTP"

                            '送信モード
                            .SendMode = "Ftp"

                            With .FtpServerMode
                                'サーバー
                                .Address = objTigrisAbbr.Abbr.SendInfo.ScanToServer.IP_Address
                                'ディレクトリ
                                .Folder = objTigrisAbbr.Abbr.SendInfo.ScanToServer.Directory
                                'ログインユーザー名
                                .User = objTigrisAbbr.Abbr.SendInfo.ScanToServer.LoginName
                                'ログインパスワード
                                .Password = objTigrisAbbr.Abbr.SendInfo.ScanToServer.LoginPassWord
                                'ポート番号
                                .PortNo = objTigrisAbbr.Abbr.SendInfo.ScanToServer.PortNumber

                                ' Only the exact strings Yes and No change Proxy, Passive and
                                ' Anonymous; any other text leaves each flag as it already was.
                                Select Case objTigrisAbbr.Abbr.SendInfo.ScanToServer.ProxyUse
                                    Case "Yes"
                                        .Proxy = True
                                    Case "No"
                                        .Proxy = False
                                End Select

                                Select Case objTigrisAbbr.Abbr.SendInfo.ScanToServer.PassiveMode
                                    Case "Yes"
                                        .Passive = True
                                    Case "No"
                                        .Passive = False
                                End Select

                                Select Case objTigrisAbbr.Abbr.SendInfo.ScanToServer.Anonymous
                                    Case "Yes"
                                        .Anonymous = True
                                    Case "No"
                                        .Anonymous = False
                                End Select

                            End With

                        ' All three G3 variants share the Fax send mode and the G3 phone number;
                        ' they differ only in the line chosen in the fax common section below.
                        Case "G3", "G3-1", "G3-2"

                            .SendMode = "Fax"

                            'FAXモード
                            With .FaxMode
                                .PhoneNumber = objTigrisAbbr.Abbr.SendInfo.G3.Phone
                            End With

                        Case "E-mail"

                            '送信モード
                            .SendMode = "Ifax"

                            'iFAX
                            .IfaxMode.ToInfo = objTigrisAbbr.Abbr.SendInfo.Email.Address

                        Case "PC(SMB)"

                            '送信モード
                            .SendMode = "Smb"

                            With .SmbMode
                                .Host = objTigrisAbbr.Abbr.SendInfo.PCSMB.IP_HostName
                                .Folder = objTigrisAbbr.Abbr.SendInfo.PCSMB.FilePath
                                .User = objTigrisAbbr.Abbr.SendInfo.PCSMB.LoginName
                                .Password = objTigrisAbbr.Abbr.SendInfo.PCSMB.LoginPassWord
                            End With

                        Case "ScanToHDD"
                            'ScanToHDD

                        Case "Scanner"
                            'Scanner

                        Case "LAN-FAX"
                            '送信モード
                            .SendMode = "IPAddressFax"

                            With .IPAddressFaxMode
                                .Host = objTigrisAbbr.Abbr.SendInfo.LanFax.IP_HostName
                                .PortNo = objTigrisAbbr.Abbr.SendInfo.LanFax.PortNumber
                            End With
                            ' The model is written to FaxConfiguration through objUnityAbbr
                            ' because the enclosing With targets AddressInfo. Any value other than
                            ' exactly Color, including an empty one, yields Monochrome.
                            If objTigrisAbbr.Abbr.SendInfo.LanFax.ColorAbility = "Color" Then
                                objUnityAbbr.FaxConfiguration.NetworkFaxMode.Model = _
                                 v4.DataObjectV40.Device.Common.CEnumDefine.TargetModelType.Color.ToString
                            Else
                                objUnityAbbr.FaxConfiguration.NetworkFaxMode.Model = _
                                 v4.DataObjectV40.Device.Common.CEnumDefine.TargetModelType.Monochrome.ToString
                            End If

                        Case "SIP-FAX"
                            '送信モード
                            .SendMode = "SipFax"

                            'FAXモード
                            With .SipFaxMode
                                .PhoneNumber = objTigrisAbbr.Abbr.SendInfo.SipFax.Phone
                            End With
                            ' Follows the same Color or Monochrome rule as LAN-FAX, but reads the
                            ' SipFax ability instead.
                            If objTigrisAbbr.Abbr.SendInfo.SipFax.ColorAbility = "Color" Then
                                objUnityAbbr.FaxConfiguration.NetworkFaxMode.Model = _
                                 v4.DataObjectV40.Device.Common.CEnumDefine.TargetModelType.Color.ToString
                            Else
                                objUnityAbbr.FaxConfiguration.NetworkFaxMode.Model = _
                                 v4.DataObjectV40.Device.Common.CEnumDefine.TargetModelType.Monochrome.ToString
                            End If

                        Case "IP-Relay"
                            'IP-Relay

                    End Select

                End With


                '***************************************************************
                '* ファクス共通設定情報
                '***************************************************************

                With .FaxConfiguration.FaxCommonMode

                    'Tigrisの通信モード毎のデータを設定

                    Select Case objTigrisAbbr.Info.ComMode
                        ' Runs as a second pass over ComMode. G3 and G3-1 use Line1 and G3-2 uses
                        ' Line2; all three copy the international flag and clear the ECM and V34
                        ' off flags. Other modes, including the network fax ones, leave
                        ' FaxCommonMode unchanged, IsFaxCapability included.
                        Case "G3"
                            .IsFaxCapability = True
                            .CommLine.CommLine = "Line1"
                            .IsOverseas = objTigrisAbbr.Abbr.SendInfo.G3.InternationalEnabled
                            .IsEcmOFF = False
                            .IsV34ModemOFF = False

                        Case "G3-1"
                            .IsFaxCapability = True
                            .CommLine.CommLine = "Line1"
                            .IsOverseas = objTigrisAbbr.Abbr.SendInfo.G3.InternationalEnabled
                            .IsEcmOFF = False
                            .IsV34ModemOFF = False

                        Case "G3-2"
                            .IsFaxCapability = True
                            .CommLine.CommLine = "Line2"
                            .IsOverseas = objTigrisAbbr.Abbr.SendInfo.G3.InternationalEnabled
                            .IsEcmOFF = False
                            .IsV34ModemOFF = False

                    End Select

                End With

            End With

            Return objUnityAbbr

        End Function

        ''' <summary>
        ''' Groups a name by its first character. Latin letters follow the three- or four-letter
        ''' groups of a phone keypad, case-insensitively, and half-width katakana follow the gojuon
        ''' rows, with the ra and wa rows merged into RaWa. Example: Mike gives Mno, Sato gives
        ''' Pqrs, and a name starting with a digit or a full-width character gives Other.
        ''' </summary>
        Private Shared Function GetSearchKeyMultiByte(ByVal strName As String) As String

            ' An empty name is caught here because Substring(0, 1) would throw on it. In Visual
            ' Basic a Nothing string compares equal to an empty one, so Nothing also returns
            ' Other.
            If strName <> "" Then
                Select Case strName.Substring(0, 1)
                    Case "a", "b", "c", "A", "B", "C"
                        Return "Abc"
                    Case "d", "e", "f", "D", "E", "F"
                        Return "Def"
                    Case "g", "h", "i", "G", "H", "I"
                        Return "Ghi"
                    Case "j", "k", "l", "J", "K", "L"
                        Return "Jkl"
                    Case "m", "n", "o", "M", "N", "O"
                        Return "Mno"
                    Case "p", "q", "r", "s", "P", "Q", "R", "S"
                        Return "Pqrs"
                    Case "t", "u", "v", "T", "U", "V"
                        Return "Tuv"
                    Case "w", "x", "y", "z", "W", "X", "Y", "Z"
                        Return "Wxyz"
                    ' A voiced half-width kana is written as the base kana plus a separate mark,
                    ' so a name starting with ｶﾞ still maps to Ka. Small kana such as ｧ, and
                    ' full-width katakana, fall to Other.
                    Case "ｱ", "ｲ", "ｳ", "ｴ", "ｵ"
                        Return "Aa"
                    Case "ｶ", "ｷ", "ｸ", "ｹ", "ｺ"
                        Return "Ka"
                    Case "ｻ", "ｼ", "ｽ", "ｾ", "ｿ"
                        Return "Sa"
                    Case "ﾀ", "ﾁ", "ﾂ", "ﾃ", "ﾄ"
                        Return "Ta"
                    Case "ﾅ", "ﾆ", "ﾇ", "ﾈ", "ﾉ"
                        Return "Na"
                    Case "ﾊ", "ﾋ", "ﾌ", "ﾍ", "ﾎ"
                        Return "Ha"
                    Case "ﾏ", "ﾐ", "ﾑ", "ﾒ", "ﾓ"
                        Return "Ma"
                    Case "ﾔ", "ﾕ", "ﾖ"
                        Return "Ya"
                    Case "ﾗ", "ﾘ", "ﾙ", "ﾚ", "ﾛ"
                        Return "RaWa"
                    Case "ﾜ", "ｦ", "ﾝ"
                        Return "RaWa"
                    Case Else
                        Return "Other"
                End Select
            Else
                Return "Other"
            End If

        End Function

    End Class

End Namespace
