' Holds one device's option settings as public text fields and turns them into the yes/no answers,
' modes and strings the rest of the program asks for. The values are plain strings in three
' vocabularies: yes/no words, "0"/"1" digits and a few fixed codes. Private helpers map each
' vocabulary to a Boolean, and the public checks test for Nothing before calling them.
' IsEnabledComMode combines several of these flags (feature switch, network switch, per-mode digit
' and line model) to decide whether a communication mode may be used, and ChangeComMode rewrites a
' data item's G3-family mode to match the line model. Copy, CopyToObject and Equals walk every
' field, including the three fixed-size arrays, so a new field must be added to all three.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization
Imports System.IO
Imports System.Net
Imports System.Net.Sockets

Imports DRADEVIO.bt.psa.xmlconfig
Imports DRADEVIO.bt.psa.v3.httpclient
Imports DRADEVIO.bt.psa.v3.network.diskstatistic
Imports DRADEVIO.PSLibrary.VB9.Xml
Imports DRADEVIO.PSLibrary.VB9.Serialize.Binary

Namespace ABU.Data.Info.Parameter

    '''-------------------------------------------------------------------------------
    ''' <summary>
    '''     Device任意情報クラス </summary>
    ''' <remarks>
    ''' </remarks>
    '''-------------------------------------------------------------------------------
    Public Class CABUDeviceInformation

#Region "メンバー変数"

        ''' <summary>ファックス機能使用可否 - Publicメンバ変数</summary>
        Public FAX As String
        ''' <summary>回線タイプ1			- Publicメンバ変数</summary>
        Public LineModel As String
        ''' <summary>N-1スキャン機能使用可否 - Publicメンバ変数</summary>
        Public N1 As String
        ''' <summary>KMスキャンサーバー機能使用可否			- Publicメンバ変数</summary>
        Public KM As String
        ''' <summary>N-2スキャン機能使用可否			- Publicメンバ変数</summary>
        Public N2 As String
        ''' <summary>HDD機能使用可否			- Publicメンバ変数</summary>
        Public HDD As String
        '''400367
        Public MODE000_3 As String
        ''' <summary>
        ''' Each MODEnnn_b field above and below holds one device setting as text for the checks
        ''' further down. The fields without an initial value stay Nothing until set, and most of
        ''' the checks that read them treat Nothing as disabled.
        ''' </summary>
        Public MODE000_6 As String
        Public MODE000_7 As String
        Public MODE013_2 As String
        Public MODE018_0 As String
        Public MODE027_3 As String
        Public MODE034_3 As String
        Public MODE197_6 As String
        Public MODE366_4 As String
        Public MODE366_6 As String
        Public MODE381_7 As String
        Public MODE792_7 As String
        Public MODE795_07 As String
        ''' <summary>
        ''' These fields default to "1", which IsEnabledComModeFromDeviceInformation reads as
        ''' enabled, so the per-mode digits allow their modes until they are loaded otherwise. Only
        ''' the exact string "1" counts, so "01", "" or Nothing disables a mode.
        ''' </summary>
        Public MODE475_3 As String = "1"
        Public MODE476_7 As String = "1"
        Public MODE476_5 As String = "1"
        Public MODE476_4 As String = "1"
        Public MODE476_3 As String = "1"
        Public MODE476_2 As String = "1"
        Public MODE476_1 As String = "1"
        Public MODE476_0 As String = "1"
        Public MODE477_7 As String = "1"
        ''' <summary>
        ''' Unlike its neighbours, SIP is a yes/no word. Its default "NO" makes
        ''' IsOFFComModeFromDeviceInformation return True, so a freshly built instance reports
        ''' SIP-FAX as disabled.
        ''' </summary>
        Public SIP As String = "NO"
        Public MODE477_4 As String = "1"

        Public MODE051_4 As String = "0"
        Public MODE052 As String = "A"
        ''' <summary>
        ''' MODE200_4 and MODE201 drive GetNotifyFunctionString. With the default MODE200_4 of "0",
        ''' the notify text is empty; for any other value, MODE201 supplies the text that is
        ''' returned after a comma.
        ''' </summary>
        Public MODE200_4 As String = "0"
        Public MODE201 As String = "A"
        ''' <summary>
        ''' SIPUSE is also a yes/no word. It is checked together with SIP for the SIP-FAX mode, and
        ''' its default "YES" does not block that mode.
        ''' </summary>
        Public SIPUSE As String = "YES"

        ''' <summary>Box使用可否			- Publicメンバ変数</summary>
        ''' <remarks>Add 2008/4/25</remarks>
        Public ABUBoxDataCollection As CABUBoxCollection
        ''' <summary>BOX SUMMERTIME否</summary>
        Public SUMMERTIME As String = "1" ''' ON/OFF
        ''' <summary>ネットワーク</summary>
        Public NETWORK As String = "1" ''' ON/OFF

        '''400364 start
        Public G3 As String = "1"
        ''' <summary>
        ''' These per-mode switches, G3 included, use the exact-"1" vocabulary. IsEnabledComMode
        ''' combines each one with NETWORK and a MODE digit, and G3_2 is consulted only for the
        ''' "G3-2" mode.
        ''' </summary>
        Public E_mail As String = "1"
        Public LAN_FAX As String = "1"
        Public SIP_FAX As String = "1"
        Public IP_Relay As String = "1"
        Public PC_Email As String = "1"
        Public Scanner As String = "1"
        Public ScanToFTP As String = "1"
        Public PC_SMB As String = "1"
        Public G3_2 As String = "1"
        '''400364 end
        ''' <summary>地域設定</summary>
        Public Treat As String = "Japan"
        ''' <summary>K-2in1機能使用可否</summary>
        Public s2in1 As String = "YES" ' EnableDisable
        ''' <summary>DUP機能使用可否</summary>
        Public Dup As String = "YES" ' Yes No
        ''' <summary>ADF機能使用可否				- Publicメンバ変数</summary>
        Public ADF As String = "YES" ' Yes No
        ''' <summary>Stamp機能使用可否				- Publicメンバ変数</summary>
        Public Stamp As String = "YES" ' Yes No

        ''' <summary>本体機種</summary>
        Public NMType As String = "KM"
        ''' <summary>リレーIPアドレス</summary>
        Public RelayIpAddr(7) As String
        ''' <summary>リレードメイン</summary>
        Public Relaydomain(7) As String
        'start 400369
        Public Foolscap As String
        'end 400369
        ''' <summary>送信責任者</summary>
        Public SubjectString(3) As String
        ''' <summary>DNS機能使用可否				- Publicメンバ変数</summary>
        Public DNS As String
        ''' <summary>ワンタッチ変更機能使用可否				- Publicメンバ変数</summary>
        Public OnetouchChgSt As String
        ''' <summary>機能の出力言語				- Publicメンバ変数</summary>
        Public OutputLanguage As String

#End Region

#Region "文字列定数"

        ''' <summary>ドメイン名とIPをそれぞれ定める文字列定数群
        '''</summary>
        Public Const TYPE_IP As String = "IP"
        ''' <summary>
        ''' GetAddressPriority returns one of these two strings, so callers compare its result
        ''' against these constants.
        ''' </summary>
        Public Const TYPE_DOMAIN As String = "DOMAIN"


        ''' <summary>回線モード</summary>
        Public Const TYPE_SINGLE As Integer = 0
        ''' <summary>
        ''' These are the line-model codes returned by GetLineModel. That method maps only "0" to
        ''' TYPE_SINGLE and everything else to TYPE_MULTI, so it never returns TYPE_NOTHING.
        ''' </summary>
        Public Const TYPE_MULTI As Integer = 1
        Public Const TYPE_NOTHING As Integer = -1

        ''' <summary>ゼンカク表記情報</summary>
        Public Const MODE_NOTHING As Integer = -1
        ''' <summary>
        ''' These are the zenkaku modes returned by GetZenkakuMode. GetPauseLimit also reuses
        ''' MODE_NOTHING (-1) as its no-value result, and neither method ever produces
        ''' MODE_ONLY_NUMERIC.
        ''' </summary>
        Public Const MODE_ZENKAKU As Integer = 0
        Public Const MODE_NOT_ZENKAKU As Integer = 1
        Public Const MODE_ONLY_NUMERIC As Integer = 2

#End Region


#Region "コンストラクタ"

        '-------------------------------------------------------------------------------
        ' <summary>
        ' コンストラクタ
        '  変数初期化</summary>
        ' <param name="">N/A</param>
        ' <seealso cref="">N/A</seealso>
        '-------------------------------------------------------------------------------
        Public Sub New()

            ' The box collection is created here so that CopyToObject and Equals can call its Copy
            ' and Equals without a Nothing check. Setting the field to Nothing later would make
            ' those calls fail.
            ABUBoxDataCollection = New CABUBoxCollection()

            'start 400369
            ''' <summary>IPアドレスの数</summary>
            Dim LOOP_CNTR As Integer
            '' IPアドレスを空文字で初期化
            For LOOP_CNTR = 0 To RelayIpAddr.Length - 1
                ' The arrays are declared with upper bounds 7, 7 and 3, so they hold 8, 8 and 4
                ' slots. Filling each slot with "" gives GetIPRelayValue and the slot comparisons
                ' in Equals a defined starting value.
                RelayIpAddr(LOOP_CNTR) = ""
            Next
            '' ドメインを空文字で初期化
            For LOOP_CNTR = 0 To Relaydomain.Length - 1
                Relaydomain(LOOP_CNTR) = ""
            Next
            '' 送信責任者を空文字で初期化
            For LOOP_CNTR = 0 To SubjectString.Length - 1
                SubjectString(LOOP_CNTR) = ""
            Next

        End Sub

#End Region

#Region "クラスオブジェクトコピー"

        ''' <summary>このオブジェクトをコピーする</summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CABUDeviceInformation

            ' A new instance already has its arrays sized and its box collection created, and
            ' CopyToObject relies on both when writing into the target.
            Dim objCopyTarget As New CABUDeviceInformation

            ' CopyToObject fills the target in place and returns that same reference, so its
            ' return value is not needed here.
            CopyToObject(objCopyTarget)

            Return objCopyTarget

        End Function

        ''' <summary>このオブジェクトをコピーする</summary>
        ''' <param name="objABUDeviceInformation">コピーされたオブジェクト</param>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function CopyToObject(ByRef objABUDeviceInformation As CABUDeviceInformation) As CABUDeviceInformation

            'start 400369
            ''' <summary>IPアドレスの数</summary>
            Dim LOOP_CNTR As Integer

            ' The target is written field by field, so it must not be Nothing. Its arrays must
            ' also be at least as long as this instance's, because the loops below index them with
            ' this instance's lengths; a target built by New meets both conditions.
            With objABUDeviceInformation

                ' Strings are assigned by reference, which is enough because .NET strings are
                ' immutable. The box collection, by contrast, receives the result of the
                ' collection's own Copy rather than this instance's reference.
                .FAX = Me.FAX
                .LineModel = Me.LineModel
                .N1 = Me.N1
                .KM = Me.KM
                .N2 = Me.N2
                .HDD = Me.HDD

                '' --------------------------------
                '' 400367
                .MODE000_3 = Me.MODE000_3

                .MODE000_6 = Me.MODE000_6
                .MODE000_7 = Me.MODE000_7
                .MODE013_2 = Me.MODE013_2
                .MODE018_0 = Me.MODE018_0
                .MODE027_3 = Me.MODE027_3
                .MODE034_3 = Me.MODE034_3
                .MODE197_6 = Me.MODE197_6
                .MODE366_4 = Me.MODE366_4
                .MODE366_6 = Me.MODE366_6
                .MODE381_7 = Me.MODE381_7
                .MODE792_7 = Me.MODE792_7
                .MODE795_07 = Me.MODE795_07

                .MODE475_3 = Me.MODE475_3
                .MODE476_7 = Me.MODE476_7
                .MODE476_5 = Me.MODE476_5
                .MODE476_4 = Me.MODE476_4
                .MODE476_3 = Me.MODE476_3
                .MODE476_2 = Me.MODE476_2
                .MODE476_1 = Me.MODE476_1
                .MODE476_0 = Me.MODE476_0
                .MODE477_7 = Me.MODE477_7
                .SIP = Me.SIP
                .MODE477_4 = Me.MODE477_4

                .MODE051_4 = Me.MODE051_4
                .MODE052 = Me.MODE052
                .MODE200_4 = Me.MODE200_4
                .MODE201 = Me.MODE201
                .SIPUSE = Me.SIPUSE

                '' Add code 2008/4/25
                .ABUBoxDataCollection = Me.ABUBoxDataCollection.Copy()

                .SUMMERTIME = Me.SUMMERTIME
                .NETWORK = Me.NETWORK

                '400364 
                .G3 = Me.G3
                .E_mail = Me.E_mail
                .LAN_FAX = Me.LAN_FAX
                .SIP_FAX = Me.SIP_FAX
                .IP_Relay = Me.IP_Relay
                .PC_Email = Me.PC_Email
                .Scanner = Me.Scanner
                .ScanToFTP = Me.ScanToFTP
                .PC_SMB = Me.PC_SMB
                .G3_2 = Me.G3_2
                '400364 


                .Treat = Me.Treat
                .s2in1 = Me.s2in1
                .Dup = Me.Dup
                .ADF = Me.ADF
                .Stamp = Me.Stamp

                .NMType = Me.NMType
                'start 400369
                '' IPアドレスをコピーする。
                For LOOP_CNTR = 0 To RelayIpAddr.Length - 1
                    ' Array elements are copied one by one into the target's existing arrays. The
                    ' target therefore keeps its own array objects, and later edits to one
                    ' instance's slots do not show up in the other.
                    .RelayIpAddr(LOOP_CNTR) = RelayIpAddr(LOOP_CNTR)
                Next
                '' ドメインをコピーする
                For LOOP_CNTR = 0 To Relaydomain.Length - 1
                    .Relaydomain(LOOP_CNTR) = Relaydomain(LOOP_CNTR)
                Next
                .Foolscap = Me.Foolscap
                '' 送信責任者をコピーする
                For LOOP_CNTR = 0 To SubjectString.Length - 1
                    .SubjectString(LOOP_CNTR) = SubjectString(LOOP_CNTR)
                Next
                'end 400369
                .DNS = Me.DNS
                .OnetouchChgSt = Me.OnetouchChgSt
                .OutputLanguage = Me.OutputLanguage
            End With

            ' The argument reference is returned as it was passed in, now holding this instance's
            ' values.
            Return objABUDeviceInformation

        End Function

#End Region

#Region "クラスオブジェクト比較"

        ''' <summary>比較する</summary>
        ''' <param name="objABUDeviceInformation">比較するオブジェクト</param>
        ''' <returns>True:同じ ／ False:異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objABUDeviceInformation As CABUDeviceInformation) As Boolean


            'start 400369

            ''' <summary>IPアドレスの数</summary>
            Dim LOOP_CNTR As Integer

            ' This method is declared Overloads, not Overrides, so it is chosen only when the
            ' argument is statically typed CABUDeviceInformation; Object.Equals is left unchanged.
            ' The argument must not be Nothing, because its members are read directly.
            With objABUDeviceInformation

                ' VB string = treats Nothing and "" as equal, so a field that is Nothing on one
                ' side and "" on the other still matches. AndAlso stops at the first differing
                ' field, and the box collection is compared through its own Equals.
                If (.FAX = Me.FAX) AndAlso _
                    (.LineModel = Me.LineModel) AndAlso _
                    (.N1 = Me.N1) AndAlso _
                    (.KM = Me.KM) AndAlso _
                    (.N2 = Me.N2) AndAlso _
                    (.HDD = Me.HDD) AndAlso _
                    (.MODE000_3 = Me.MODE000_3) AndAlso _
                    (.MODE000_6 = Me.MODE000_6) AndAlso _
                    (.MODE000_7 = Me.MODE000_7) AndAlso _
                    (.MODE013_2 = Me.MODE013_2) AndAlso _
                    (.MODE018_0 = Me.MODE018_0) AndAlso _
                    (.MODE027_3 = Me.MODE027_3) AndAlso _
                    (.MODE034_3 = Me.MODE034_3) AndAlso _
                    (.MODE197_6 = Me.MODE197_6) AndAlso _
                    (.MODE366_4 = Me.MODE366_4) AndAlso _
                    (.MODE366_6 = Me.MODE366_6) AndAlso _
                    (.MODE381_7 = Me.MODE381_7) AndAlso _
                    (.MODE792_7 = Me.MODE792_7) AndAlso _
                    (.MODE795_07 = Me.MODE795_07) AndAlso _
                    (.MODE475_3 = Me.MODE475_3) AndAlso _
                    (.MODE476_7 = Me.MODE476_7) AndAlso _
                    (.MODE476_5 = Me.MODE476_5) AndAlso _
                    (.MODE476_4 = Me.MODE476_4) AndAlso _
                    (.MODE476_3 = Me.MODE476_3) AndAlso _
                    (.MODE476_2 = Me.MODE476_2) AndAlso _
                    (.MODE476_1 = Me.MODE476_1) AndAlso _
                    (.MODE476_0 = Me.MODE476_0) AndAlso _
                    (.MODE477_7 = Me.MODE477_7) AndAlso _
                    (.SIP = Me.SIP) AndAlso _
                    (.MODE477_4 = Me.MODE477_4) AndAlso _
                    (.MODE051_4 = Me.MODE051_4) AndAlso _
                    (.MODE052 = Me.MODE052) AndAlso _
                    (.MODE200_4 = Me.MODE200_4) AndAlso _
                    (.MODE201 = Me.MODE201) AndAlso _
                    (.SIPUSE = Me.SIPUSE) AndAlso _
                    (.ABUBoxDataCollection.Equals(Me.ABUBoxDataCollection)) AndAlso _
                    (.SUMMERTIME = Me.SUMMERTIME) AndAlso _
                    (.NETWORK = Me.NETWORK) AndAlso _
                    (.G3 = Me.G3) AndAlso _
                    (.E_mail = Me.E_mail) AndAlso _
                    (.LAN_FAX = Me.LAN_FAX) AndAlso _
                    (.SIP_FAX = Me.SIP_FAX) AndAlso _
                    (.IP_Relay = Me.IP_Relay) AndAlso _
                    (.PC_Email = Me.PC_Email) AndAlso _
                    (.Scanner = Me.Scanner) AndAlso _
                    (.ScanToFTP = Me.ScanToFTP) AndAlso _
                    (.PC_SMB = Me.PC_SMB) AndAlso _
                    (.G3_2 = Me.G3_2) AndAlso _
                    (.Treat = Me.Treat) AndAlso _
                    (.s2in1 = Me.s2in1) AndAlso _
                    (.Dup = Me.Dup) AndAlso _
                    (.ADF = Me.ADF) AndAlso _
                    (.Stamp = Me.Stamp) AndAlso _
                    (.NMType = Me.NMType) AndAlso _
                    (.Foolscap = Me.Foolscap) Then

                    '' 各アドレス分ループする
                    For LOOP_CNTR = 0 To RelayIpAddr.Length - 1
                        '' 文字列が異なる場合
                        If .RelayIpAddr(LOOP_CNTR) <> RelayIpAddr(LOOP_CNTR) Then
                            ' Assigning to the function name sets the return value, and Exit
                            ' Function returns it immediately, so the first differing array slot
                            ' ends the comparison.
                            Equals = False
                            Exit Function
                        End If
                    Next LOOP_CNTR
                    '' 各ドメイン分ループする
                    For LOOP_CNTR = 0 To Relaydomain.Length - 1
                        '' 文字列が異なる場合
                        If .Relaydomain(LOOP_CNTR) <> Relaydomain(LOOP_CNTR) Then
                            Equals = False
                            Exit Function
                        End If
                    Next LOOP_CNTR
                    '' 責任者文字列分ループする
                    For LOOP_CNTR = 0 To SubjectString.Length - 1
                        '' 文字列が異なる場合
                        If .SubjectString(LOOP_CNTR) <> SubjectString(LOOP_CNTR) Then
                            Equals = False
                            Exit Function
                        End If
                    Next LOOP_CNTR
                    ' These three fields are checked only after every array slot has matched, and
                    ' the result is True only when all three are equal as well.
                    If (.DNS = Me.DNS) AndAlso _
                    (.OnetouchChgSt = Me.OnetouchChgSt) Then
                        If (.OutputLanguage = Me.OutputLanguage) Then
                            Equals = True
                        Else
                            Equals = False
                        End If
                    Else
                        Equals = False
                    End If
                Else
                    Equals = False
                End If
            End With

            'end 400369
        End Function

#End Region

#Region " 設定值判斷 "

        ''' <summary>
        ''' The value is compared upper-cased, so "yes", "YES" and "Yes" match alike. Only "NO" in
        ''' any case gives False; every other value, including "" and unknown words, counts as
        ''' enabled. Nothing must not be passed, because ToUpper is called on it, which is why the
        ''' public callers test for Nothing first.
        ''' </summary>
        Private Function IsEnabledByYesNo(ByVal sValue As String) As Boolean

            Select Case sValue.ToUpper
                Case "Yes".ToUpper
                    IsEnabledByYesNo = True
                Case "No".ToUpper
                    IsEnabledByYesNo = False
                Case Else
                    IsEnabledByYesNo = True
            End Select

        End Function


        ''' <summary>
        ''' Only the exact string "0" disables. "1", "", Nothing and any other text such as "-1"
        ''' count as enabled, because Select Case compares strings with =, so Nothing falls through
        ''' to Case Else.
        ''' </summary>
        Private Function IsEnabledBy0or1(ByVal sValue As String) As Boolean

            Select Case sValue 'This is for maintening consistency. Currently, sValue have minus number too. Be careful when adding case.
                Case "0"
                    IsEnabledBy0or1 = False
                Case "1"
                    IsEnabledBy0or1 = True
                Case Else
                    IsEnabledBy0or1 = True
            End Select


        End Function

        Public Function IsEnabledFax() As Boolean


            ' The Nothing check avoids the ToUpper call in IsEnabledByYesNo and also makes an
            ' unset FAX mean disabled. The same pattern repeats in the yes/no checks further down.
            If Me.FAX IsNot Nothing Then
                IsEnabledFax = IsEnabledByYesNo(Me.FAX)
            Else
                IsEnabledFax = False
            End If

        End Function

        Public Function IsEnabledN1Scan() As Boolean

            If Me.N1 IsNot Nothing Then
                IsEnabledN1Scan = IsEnabledByYesNo(Me.N1)
            Else
                IsEnabledN1Scan = False
            End If

        End Function

        Public Function IsEnabledKMScan() As Boolean

            If Me.KM IsNot Nothing Then
                IsEnabledKMScan = IsEnabledByYesNo(Me.KM)
            Else
                IsEnabledKMScan = False
            End If

        End Function

        Public Function IsEnabledN2Scan() As Boolean

            If Me.N2 IsNot Nothing Then
                IsEnabledN2Scan = IsEnabledByYesNo(Me.N2)
            Else
                IsEnabledN2Scan = False
            End If

        End Function

        Public Function IsEnabledHDD() As Boolean

            If Me.HDD IsNot Nothing Then
                IsEnabledHDD = IsEnabledByYesNo(Me.HDD)
            Else
                IsEnabledHDD = False
            End If

        End Function

        ''' <summary>
        ''' Passwordチェックをするかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEnabledPasswordCheck() As Boolean

            ' An unset MODE000_3 means no password check. Once the field is set, only "0" turns
            ' the check off.
            If Me.MODE000_3 IsNot Nothing Then
                IsEnabledPasswordCheck = IsEnabledBy0or1(Me.MODE000_3)
            Else
                IsEnabledPasswordCheck = False
            End If


        End Function

        ''' <summary>
        ''' TXマークが使用できるかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDefaultTXMarker() As String

            ' MODE000_3 only decides whether any marker is returned; its value is not read. The
            ' marker itself is chosen from MODE000_7 and MODE000_6.
            If Me.MODE000_3 IsNot Nothing Then
                ' If MODE000_7 is "0", the result is "No Press". Any other value, Nothing
                ' included, turns the marker on.
                If (IsEnabledBy0or1(Me.MODE000_7)) Then
                    ' With the marker on, only MODE000_6 = "1" selects "Only Bottom", while "0"
                    ' and any other value give "Top and Bottom". After InitItemForNEC, MODE000_7
                    ' is "0", so the result is "No Press".
                    Select Case Me.MODE000_6
                        Case "0"
                            Return "Top and Bottom"
                        Case "1"
                            Return "Only Bottom"
                        Case Else
                            Return "Top and Bottom"
                    End Select
                Else
                    Return "No Press"
                End If
            End If
            Return "No Press"
        End Function

        ''' <summary>
        ''' SubAddressを使用できるかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEnabledSubAddress() As Boolean

            ' Sub-addresses depend on N2 scanning, so an unset N2, or N2 set to "No", returns
            ' False before MODE013_2 is read.
            If Not (IsEnabledN2Scan()) Then
                Return False
            End If

            If Me.MODE013_2 IsNot Nothing Then
                Return IsEnabledBy0or1(Me.MODE013_2)
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' 全角で送信するかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEnabledZenkaku() As Boolean
            ' Only "0" means zenkaku. "1" and "2" return False explicitly, and any other value
            ' falls out of the Select Case and returns the default Boolean, False.
            If Me.MODE018_0 IsNot Nothing Then
                Select Case Me.MODE018_0
                    Case "0" : Return True
                    Case "1" : Return False
                    Case "2" : Return False
                End Select
            Else
                '' Page 124
                '' Initial Value = Off
                Return False
            End If
        End Function

        ''' <summary>
        ''' 送信要件宛先で使う全角・半角モードを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetZenkakuMode() As Integer
            '個別項目表の非公開に対応した
            If OutputLanguage <> "000000" And OutputLanguage <> "000110" And OutputLanguage <> "000111" And OutputLanguage <> "001000" Then
                ' Any OutputLanguage other than the four listed codes forces half-width before
                ' MODE018_0 is read. Nothing compares equal to "" here, so an unset language also
                ' yields MODE_NOT_ZENKAKU.
                Return MODE_NOT_ZENKAKU
            End If

            ' For an allowed language, "0" gives MODE_ZENKAKU and "1" gives MODE_NOT_ZENKAKU. "2",
            ' any other text and Nothing all give MODE_NOTHING (-1).
            If Me.MODE018_0 IsNot Nothing Then
                Select Case Me.MODE018_0
                    Case "0" : Return MODE_ZENKAKU
                    Case "1" : Return MODE_NOT_ZENKAKU
                    Case "2" : Return MODE_NOTHING
                    Case Else : Return MODE_NOTHING
                End Select
            Else
                '' Page 124
                '' Initial Value = Off
                Return MODE_NOTHING
            End If
        End Function

        ''' <summary>
        ''' Fax UnitKeyとして使われるConfTXがNEC仕様を適用できるかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEnabledConfTxNEC() As Boolean
            ' An unset MODE027_3 means off. After InitItemForNEC the field is "1", so this check
            ' returns True.
            If Me.MODE027_3 IsNot Nothing Then
                Return IsEnabledBy0or1(Me.MODE027_3)
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' ScanのQualityでの「Special Contrast」を表示するかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEnabledSpecialContrast() As Boolean

            If Me.MODE034_3 IsNot Nothing Then
                Return IsEnabledBy0or1(Me.MODE034_3)
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' サマータイムを使用するかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEnabledSummerTimeOnOff() As Boolean

            If Me.MODE197_6 IsNot Nothing Then
                Return IsEnabledBy0or1(Me.MODE197_6)
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' File名の文字数を制限するかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEnabledMailFileNameLimit() As Boolean

            If Me.MODE366_4 IsNot Nothing Then
                Return IsEnabledBy0or1(Me.MODE366_4)
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' アドレスリレーの優先(Priority)が何かを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAddressPriority() As String

            ' Only "1" selects domain priority. "0", any other text and Nothing all give TYPE_IP.
            If Me.MODE366_6 IsNot Nothing Then
                Select Case Me.MODE366_6
                    Case "0" : Return TYPE_IP
                    Case "1" : Return TYPE_DOMAIN
                    Case Else : Return TYPE_IP
                End Select
            Else
                '' Page 129
                '' Initial Value = IP
                Return TYPE_IP
            End If

        End Function

        ''' <summary>
        ''' IP Realyが使用できるかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEnabledIpRelay() As Boolean

            ' Here MODE381_7 uses the lenient 0/1 rule, whereas the "IP-Relay" case of
            ' IsEnabledComMode requires exactly "1". A value of "2" therefore enables this check
            ' but blocks that mode.
            If Me.MODE381_7 IsNot Nothing Then
                Return IsEnabledBy0or1(Me.MODE381_7)
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Differential Transmission SettingMenuを使用できるかどうか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEnabledDTS() As Boolean

            If Me.MODE792_7 IsNot Nothing Then
                Return IsEnabledBy0or1(Me.MODE792_7)
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' 回線モードを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetLineModel() As Integer

            ' Only "0" and "1" are recognised. Nothing, "" and values such as "2" all fall through
            ' to Case Else.
            Select Case Me.LineModel

                Case "0" : Return TYPE_SINGLE
                Case "1" : Return TYPE_MULTI

                Case Else : Return TYPE_MULTI 'LineMode値がNothingの場合はPsaがスプリしたので、それに合わせてマルチとする。 May 15, 2013

            End Select

        End Function

        ''' <summary>
        ''' Pause制限時間を返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPauseLimit() As Integer
            ' The result is a pause limit from 0 to 10 parsed from MODE795_07. It is MODE_NOTHING
            ' (-1) when the field is unset, empty, non-numeric, negative or above 10.
            If Me.MODE795_07 IsNot Nothing Then
                If Me.MODE795_07 = "" Then
                    Return MODE_NOTHING
                End If
                ' IsNumeric runs before CDbl, so non-numeric text returns -1 instead of raising a
                ' conversion error.
                If Not IsNumeric(Me.MODE795_07) Then
                    Return MODE_NOTHING
                End If
                If CDbl(Me.MODE795_07) < 0 Then
                    Return MODE_NOTHING
                End If

                Select Case Me.MODE795_07 'This is for maintening consistency. Currently, Me.MODE795_07 have minus number too. Be careful when adding case.
                    ' "00000000" is the value InitItemForNEC sets, and it is returned as 0
                    ' directly.
                    Case "00000000"
                        Return 0
                    Case Else
                        Dim intLoopCounter As Integer
                        Dim nGet As Integer = 0
                        Dim nBase As Integer = 1
                        ' Each character is taken from the right and multiplied by a doubling
                        ' weight, which reads the string as binary. For example, "00000101" gives
                        ' 1*1 + 0*2 + 1*4 = 5, while "00001011" gives 11, which the check below
                        ' turns into -1.
                        For intLoopCounter = 0 To Len(Me.MODE795_07) - 1
                            nGet += CInt(Mid(Me.MODE795_07, Len(Me.MODE795_07) - intLoopCounter, 1)) * nBase
                            nBase *= 2
                        Next
                        ' Results above 10 are reported as no value rather than clamped to 10.
                        If nGet > 10 Then
                            Return MODE_NOTHING
                        End If
                        Return nGet
                End Select
            Else
                Return MODE_NOTHING
            End If
        End Function

#End Region

#Region "設定値による通信可否の判断"

        ''' <summary>
        ''' 指定された「通信モード」が有効かどうか调用時にはこちらを使う - Function
        ''' </summary>
        ''' <param name="sComMode">対象モード</param>
        ''' <param name="bDoCheckFaxLineModel">FAX回線モードが指定モードと一致するかを勘案するかどうか
        '''                                    指定モードがファックスモード以外なら値は勘案されない</param>
        ''' <returns>False:無効なモード True:有効なモード</returns>
        ''' <remarks></remarks>
        Public Function IsEnabledComMode(ByVal sComMode As String, ByVal bDoCheckFaxLineModel As Boolean) As Boolean
            ' The result starts True and each case can only clear it, so a mode passes only when
            ' none of its conditions fails.
            IsEnabledComMode = True
            Select Case sComMode
                Case "G3" '//ファックス回線のモードによって、それ以外のG3系モードは使えない
                    ' G3-family modes need FAX enabled, plus G3 and MODE476_5 both equal to "1".
                    ' With FAX unset, as on a new instance, all three G3 modes are reported
                    ' disabled.
                    If (Me.IsEnabledFax AndAlso _
                        Me.IsEnabledComModeFromDeviceInformation(Me.G3) AndAlso _
                        Me.IsEnabledComModeFromDeviceInformation(Me.MODE476_5)) = False Then
                        IsEnabledComMode = False
                    End If
                    ' When the line-model check is requested, plain "G3" is for a single line
                    ' only, and LineModel "1", unset or unknown rejects it. For example, LineModel
                    ' "0", FAX "Yes", G3 "1" and MODE476_5 "1" give True.
                    If bDoCheckFaxLineModel AndAlso Me.GetLineModel = TYPE_MULTI Then
                        IsEnabledComMode = False
                    End If
                Case "G3-1" '//ファックス回線のモードによって、それ以外のG3系モードは使えない
                    If (Me.IsEnabledFax AndAlso _
                        Me.IsEnabledComModeFromDeviceInformation(Me.G3) AndAlso _
                        Me.IsEnabledComModeFromDeviceInformation(Me.MODE476_5)) = False Then
                        IsEnabledComMode = False
                    End If
                    ' "G3-1" and "G3-2" are the multi-line names, so LineModel "0" rejects them
                    ' when the check is requested. When bDoCheckFaxLineModel is False, the line
                    ' model is ignored.
                    If bDoCheckFaxLineModel AndAlso Me.GetLineModel = TYPE_SINGLE Then
                        IsEnabledComMode = False
                    End If
                Case "G3-2" '//ファックス回線のモードによって、それ以外のG3系モードは使えない
                    ' "G3-2" also requires G3_2 to be exactly "1", in addition to the conditions
                    ' shared with "G3-1".
                    If (Me.IsEnabledFax AndAlso _
                        Me.IsEnabledComModeFromDeviceInformation(Me.G3) AndAlso _
                        (Me.IsEnabledComModeFromDeviceInformation(Me.G3_2) AndAlso _
                        Me.IsEnabledComModeFromDeviceInformation(Me.MODE476_5))) = False Then
                        IsEnabledComMode = False
                    End If
                    If bDoCheckFaxLineModel AndAlso Me.GetLineModel = TYPE_SINGLE Then
                        IsEnabledComMode = False
                    End If
                ' Network modes need NETWORK, the mode's own switch and its MODE digit all to be
                ' exactly "1". The IsFalse helper is true for any other value, Nothing included,
                ' so any one of them being unset or "0" disables the mode.
                Case "PC(Email)"
                    If ( _
                        Me.IsFalseComModeFromDeviceInformation(Me.NETWORK) OrElse _
                        Me.IsFalseComModeFromDeviceInformation(Me.PC_Email) OrElse _
                        (Me.IsFalseComModeFromDeviceInformation(Me.MODE476_3))) Then
                        IsEnabledComMode = False
                    End If
                Case "Scanner"
                    If ( _
                        Me.IsFalseComModeFromDeviceInformation(Me.NETWORK) OrElse _
                        Me.IsFalseComModeFromDeviceInformation(Me.Scanner) OrElse _
                        Me.IsFalseComModeFromDeviceInformation(Me.MODE477_7)) Then
                        IsEnabledComMode = False
                    End If
                Case "ScanToFTP"
                    If ( _
                        Me.IsFalseComModeFromDeviceInformation(Me.NETWORK) OrElse _
                        Me.IsFalseComModeFromDeviceInformation(Me.ScanToFTP) OrElse _
                        Me.IsFalseComModeFromDeviceInformation(Me.MODE475_3)) Then
                        IsEnabledComMode = False
                    End If

                Case "PC(SMB)"
                    If ( _
                        Me.IsFalseComModeFromDeviceInformation(Me.NETWORK) OrElse _
                        Me.IsFalseComModeFromDeviceInformation(Me.PC_SMB) OrElse _
                        Me.IsFalseComModeFromDeviceInformation(Me.MODE476_7)) Then
                        IsEnabledComMode = False
                    End If
                Case "E-mail"
                    If ( _
                        Me.IsFalseComModeFromDeviceInformation(Me.NETWORK) OrElse _
                        Me.IsFalseComModeFromDeviceInformation(Me.E_mail) OrElse _
                        Me.IsFalseComModeFromDeviceInformation(Me.MODE476_2)) Then
                        IsEnabledComMode = False
                    End If
                ' SIP-FAX also needs SIP and SIPUSE not to be "NO" in any case, and MODE477_4 to
                ' be "1". SIP and SIPUSE go through IsEnabledByYesNo, which calls ToUpper on them,
                ' so both must be non-Nothing when this case runs.
                Case "SIP-FAX"
                    If ( _
                        Me.IsFalseComModeFromDeviceInformation(Me.NETWORK) OrElse _
                        Me.IsFalseComModeFromDeviceInformation(Me.SIP_FAX) OrElse _
                        (Me.IsOFFComModeFromDeviceInformation(Me.SIP) OrElse _
                        Me.IsOFFComModeFromDeviceInformation(Me.SIPUSE) OrElse _
                        Me.IsFalseComModeFromDeviceInformation(Me.MODE477_4))) Then
                        IsEnabledComMode = False
                    End If
                Case "LAN-FAX"
                    If ( _
                       Me.IsFalseComModeFromDeviceInformation(Me.NETWORK) OrElse _
                       Me.IsFalseComModeFromDeviceInformation(Me.LAN_FAX) OrElse _
                       Me.IsFalseComModeFromDeviceInformation(Me.MODE476_0)) Then
                        IsEnabledComMode = False
                    End If
                ' IP-Relay additionally requires MODE381_7 to be exactly "1", which is stricter
                ' than IsEnabledIpRelay, where any value other than "0" counts as enabled.
                Case "IP-Relay"
                    If ( _
                       Me.IsFalseComModeFromDeviceInformation(Me.NETWORK) OrElse _
                       Me.IsFalseComModeFromDeviceInformation(Me.MODE381_7) OrElse _
                       (Me.IsFalseComModeFromDeviceInformation(Me.IP_Relay) OrElse _
                        Me.IsFalseComModeFromDeviceInformation(Me.MODE476_1))) Then
                        IsEnabledComMode = False
                    End If

                ' Unknown mode names return True at once, without any checks.
                Case Else
                    Return True
            End Select

        End Function

        ''' <summary>
        ''' 自動的に通信モードの桁数を変換する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ChangeComMode(ByVal objABUDataInfo As CABUDataInfo)
            Dim sNowComMode As String

            With objABUDataInfo

                sNowComMode = .Info.ComMode
                ' Only the G3-family modes are rewritten; any other mode is left as it is.
                ' GetLineModel returns only TYPE_SINGLE or TYPE_MULTI, so one of the two inner
                ' cases always applies.
                Select Case sNowComMode
                    Case "G3", "G3-1", "G3-2"
                        ' A single line collapses all three names to "G3". A multi line maps "G3"
                        ' to "G3-1" and keeps "G3-1" and "G3-2". After this call the mode
                        ' therefore passes the line-model part of IsEnabledComMode; for example,
                        ' LineModel "0" turns "G3-2" into "G3".
                        Select Case Me.GetLineModel
                            Case TYPE_SINGLE
                                .Info.ComMode = "G3"
                            Case TYPE_MULTI
                                Select Case sNowComMode
                                    Case "G3", "G3-1"
                                        .Info.ComMode = "G3-1"
                                    Case "G3-2"
                                        .Info.ComMode = "G3-2"
                                End Select
                        End Select

                    Case Else
                End Select

            End With

        End Sub

#Region "NEC機種用の初期値"

        Public Sub InitItemForNEC()
            ' NEC機種の場合は
            '0Xh003 % 007 ... 0 (PASSWORD PROTECT)
            '0Xh018 % 000 ... 0 (Default ZENKAKU)
            '0Xh027 % 003 ... 1(CONF TX)
            '0Xh034 % 003 ... 1(SPECIAL CONTRAST)
            '0Xh197 % 006 ... 0 (SUMMER TIME)
            '0Xh366 % 004 ... 0 (LONG FILE NAME)
            '0Xh792 % 007 ... 0 (DTS)
            '795 (PAUSE LIMIT)00000000に変更してください。

            FAX = "Yes"
            ' Only the fields assigned below change, and NMType is not among them, so IsNEC still
            ' depends on how NMType was set. LineModel "1" makes GetLineModel return TYPE_MULTI.
            LineModel = "1"
            N1 = "Yes"
            KM = "No"
            N2 = "Yes"
            HDD = "No"

            '' --- 400367
            MODE000_3 = "0"
            MODE000_6 = "0"
            MODE000_7 = "0"
            MODE013_2 = "1"
            MODE018_0 = "0"
            MODE027_3 = "1"
            MODE034_3 = "1"
            MODE197_6 = "0"
            MODE366_4 = "0"
            MODE366_6 = "0"
            MODE381_7 = "1"
            MODE792_7 = "0"
            ' With these values GetPauseLimit returns 0, IsEnabledPasswordCheck returns False and
            ' GetZenkakuMode gives MODE_ZENKAKU for an allowed OutputLanguage.
            MODE795_07 = "00000000"

        End Sub

#End Region

        Public Function IsEnabledComModeThames3Ph10(ByVal strComMode As String) As Boolean

            ' This wrapper always applies the line-model check, so a G3 name that does not fit
            ' LineModel is rejected.
            Return Me.IsEnabledComMode(strComMode, True)

        End Function

        '' sheet : 基本通信
        Private Function IsEnableG3() As Boolean

            ' Each private IsEnable helper tests one MODE digit with the exact-"1" rule, the same
            ' per-mode test that IsEnabledComMode applies.
            Return Me.IsEnabledComModeFromDeviceInformation(Me.MODE476_5)

        End Function

        '' sheet : ネットワークスキャン
        Private Function IsEnablePCSMB() As Boolean

            Return Me.IsEnabledComModeFromDeviceInformation(Me.MODE476_7)

        End Function

        Private Function IsEnableScanServer() As Boolean

            Return Me.IsEnabledComModeFromDeviceInformation(Me.MODE475_3)

        End Function

        Private Function IsEnableScanHDD() As Boolean

            Return Me.IsEnabledComModeFromDeviceInformation(Me.MODE476_4)

        End Function

        '' sheet : 基本通信
        Private Function IsEnableEmail() As Boolean

            Return Me.IsEnabledComModeFromDeviceInformation(Me.MODE476_2)

        End Function

        '' sheet : 基本通信
        Private Function IsEnableLanFax() As Boolean

            Return Me.IsEnabledComModeFromDeviceInformation(Me.MODE476_0)

        End Function

        '' sheet : IPリレー
        Private Function IsEnableIpRelay() As Boolean

            Return Me.IsEnabledComModeFromDeviceInformation(Me.MODE476_1)

        End Function

        '' sheet : ネットワークスキャン
        Private Function IsEnablePcEmail() As Boolean

            Return Me.IsEnabledComModeFromDeviceInformation(Me.MODE476_3)

        End Function

        '' sheet : D5欄
        Private Function IsEnableScanner() As Boolean

            Return Me.IsEnabledComModeFromDeviceInformation(Me.MODE477_7)

        End Function

#End Region

        ''' <summary>
        ''' Booleanに変換した値を返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function IsEnabledComModeFromDeviceInformation(ByVal strMode As String) As Boolean

            ' This is the strict form of the 0/1 rule: only "1" is True, so Nothing, "" and "0"
            ' are all False. IsEnabledBy0or1, by contrast, rejects only "0".
            Select Case strMode
                Case "1"
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        Public Function IsEnabledSip() As Boolean
            ' The strict rule applies here, so SIP counts as enabled only when MODE477_4 is
            ' exactly "1". SIP and SIPUSE are not consulted.
            Return IsEnabledComModeFromDeviceInformation(Me.MODE477_4)
        End Function

        Private Function IsSipUse() As Boolean
            ' An unset SIPUSE counts as off. Otherwise only "NO", in any case, is off.
            If Me.SIPUSE IsNot Nothing Then
                Return IsEnabledByYesNo(Me.SIPUSE)
            Else
                Return False
            End If
        End Function

        Private Function IsEnabledNotifyFunction() As Boolean
            ' The lenient rule applies here, so an unset MODE200_4 counts as enabled. Only "0",
            ' the field's default, turns notification off.
            Return IsEnabledBy0or1(Me.MODE200_4)
        End Function

        Public Function GetNotifyFunctionString() As String
            Dim IsEnabled_NotifyFunction As Boolean

            IsEnabled_NotifyFunction = IsEnabledNotifyFunction()

            If IsEnabled_NotifyFunction = True Then
                ' The result is either "" or a comma followed by MODE201. With MODE200_4 "1" and
                ' the default MODE201 "A", it is ",A". Nothing <> "" is False in VB, so an unset
                ' MODE201 also gives "".
                If Me.MODE201 <> "" Then
                    Return "," & Me.MODE201
                Else
                    Return ""
                End If
            Else
                Return ""
            End If

        End Function

        ''' <summary>
        ''' Booleanに変換した値を返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function IsTrueComModeFromDeviceInformation(ByVal strMode As String) As Boolean
            ' This is the same exact-"1" test as IsEnabledComModeFromDeviceInformation.
            Select Case strMode
                Case "1"
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Booleanに変換した値を返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function IsFalseComModeFromDeviceInformation(ByVal strMode As String) As Boolean
            ' This negates the strict test, so it is True for "0", "", Nothing and anything else
            ' except "1". That is why IsEnabledComMode treats an unset network switch as blocking.
            Return (Not Me.IsTrueComModeFromDeviceInformation(strMode))
        End Function

        Private Function IsONComModeFromDeviceInformation(ByVal strMode As String) As Boolean
            Return Me.IsEnabledByYesNo(strMode)
        End Function

        ''' <summary>
        ''' This negates the yes/no rule, so it is True only for "NO" in any case. Nothing must not
        ''' be passed, because IsEnabledByYesNo calls ToUpper on it.
        ''' </summary>
        Private Function IsOFFComModeFromDeviceInformation(ByVal strMode As String) As Boolean
            Return Not (Me.IsONComModeFromDeviceInformation(strMode))
        End Function

#Region "IPRelay 宛先"

        Public Function GetIPRelayValue(ByVal _Index As Integer) As String

            ' Valid indexes are 0 to 7, checked against RelayIpAddr's bounds. Relaydomain is
            ' declared with the same bound, so the same index is valid for it too. An out-of-range
            ' index gives "" rather than an exception.
            If _Index >= RelayIpAddr.GetLowerBound(0) And _Index <= RelayIpAddr.GetUpperBound(0) Then
                ' The domain and address are joined by a space and trimmed. A slot with only a
                ' domain such as "relay" and an empty address gives "relay", and two empty slots
                ' give "".
                GetIPRelayValue = Trim(Relaydomain(_Index) & " " & RelayIpAddr(_Index))
            Else
                GetIPRelayValue = ""
            End If


        End Function

#End Region

#Region "機能の地域設定"

        Public Function IsTreatJapan() As Boolean
            ' An unset region counts as Japan.
            If Me.Treat Is Nothing Then
                Return True
            End If

            ' The value is compared upper-cased, so "us" or "Europe" also match. Only US, EUROPE
            ' and OTHER count as non-Japan; any other text, such as "" or the default "Japan",
            ' returns True.
            Select Case Treat.ToUpper
                Case "US"
                    Return False
                Case "EUROPE"
                    Return False
                Case "OTHER"
                    Return False
                Case Else
                    Return True
            End Select
        End Function

#End Region

#Region "以下はSubでの設定タイプ"

        Public Function IsEnabled2in1() As Boolean

            If Me.s2in1 IsNot Nothing Then
                IsEnabled2in1 = IsEnabledByYesNo(Me.s2in1) ' TEL:disable,NO use
            Else
                IsEnabled2in1 = False
            End If

        End Function

        Public Function IsEnabledDup() As Boolean

            If Me.Dup IsNot Nothing Then
                ' Nothing means disabled, "NO" in any case means disabled, and any other text,
                ' such as the default "YES", means enabled. IsEnabledADF and IsEnabledStamp follow
                ' the same rule.
                IsEnabledDup = IsEnabledByYesNo(Me.Dup)
            Else
                IsEnabledDup = False
            End If

        End Function

        Public Function IsEnabledADF() As Boolean

            If Me.ADF IsNot Nothing Then
                IsEnabledADF = IsEnabledByYesNo(Me.ADF)
            Else
                IsEnabledADF = False
            End If

        End Function

        Public Function IsEnabledStamp() As Boolean

            If Me.Stamp IsNot Nothing Then
                IsEnabledStamp = IsEnabledByYesNo(Me.Stamp)
            Else
                IsEnabledStamp = False
            End If

        End Function
        Public Function IsEnabledNetWork() As Boolean
            If Me.NETWORK IsNot Nothing Then
                ' NETWORK uses the lenient 0/1 rule here, so "2" passes this check but fails the
                ' exact-"1" test that IsEnabledComMode applies to the same field.
                Return Me.IsEnabledBy0or1(Me.NETWORK)
            Else
                Return False
            End If
        End Function


        ''' <summary>
        ''' NECデバイスか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsNEC() As Boolean
            If Me.NMType IsNot Nothing Then
                ' The comparison is exact and case-sensitive, so with the default NMType of "KM"
                ' this returns False.
                If Me.NMType = "NEC" Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End Function

        Public Function IsDNS() As Boolean
            If Me.DNS IsNot Nothing Then
                ' DNS has no default. An unset value means False, and any set value other than "0"
                ' means True; IsOnetouchChgSt behaves the same way.
                Return Me.IsEnabledBy0or1(Me.DNS)
            Else
                Return False
            End If
        End Function

        Public Function IsOnetouchChgSt() As Boolean
            If Me.OnetouchChgSt IsNot Nothing Then
                Return Me.IsEnabledBy0or1(Me.OnetouchChgSt)
            Else
                Return False
            End If
        End Function

#End Region

#Region "ヨミガナ対応"

        ''' <summary>
        ''' ヨミガナ機能が使用できるかどうか.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEnabledYomigana() As Boolean

            '' 確認 - 地域設定が有効であること.
            If Me.IsTreatJapan = False Then Return False

            '' 確認 - OutputLanguageが日本語かどうか.
            If Me.OutputLanguage <> "000000" Then Return False

            '' 確認 - 全角であること.
            If GetZenkakuMode() <> MODE_ZENKAKU Then Return False

            ' This is reached only when the region is Japan, OutputLanguage is exactly "000000"
            ' and GetZenkakuMode gives MODE_ZENKAKU, which in turn requires MODE018_0 = "0".
            Return True

        End Function

#End Region

    End Class


End Namespace
