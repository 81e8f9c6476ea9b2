' Defines three setting groups serialized to XML as WebDavSetting, WebServiceSetting and
' WindowsNetwork, all built the same way. New fills defaults, Copy builds a new instance and calls
' Copy on each nested Parameter object, and Equals compares fields in a fixed order and stops at
' the first difference. The WebDAV group keeps its switches as "On"/"Off" text with XmlIgnore
' Boolean views, beside a proxy, a timeout of "5" and a character-set choice that starts as
' "Other". The web-service group only aggregates three nested service objects. The Windows-network
' group adds a DirectHosting switch and an enable flag held as "True"/"False" text with no
' XML-visible property.
Namespace AdminSetting.Network

    '*******************************************************************************
    'WebDAV Setting
    '*******************************************************************************
    <System.Xml.Serialization.XmlType(TypeName:="WebDavSetting")> _
    Public Class CWebDavSetting
        '*********************************************************************
        '		メンバ変数宣言
        '*********************************************************************
        'Enable
        Private myEnable As String
        'Proxy
        Private myProxy As Parameter.CWebDavProxy
        'TimeOut
        Private myTimeOut As String
        'CertificationCharSet
        Private myCertificationCharSet As String
        'VerificationStrength
        Private myVerificationStrength As Parameter.CVerificationStrength
        'ChunkSend
        Private myChunkSend As String

#Region "定数定義"
        '機能ステータス
        'On
        Private Const FUNC_STATUS_ON As String = "On"
        'Off
        Private Const FUNC_STATUS_OFF As String = "Off"
        '認証文字コード
        'Utf8
        Public Const DEF_CERTIFICATIONCHARSET_UTF8 As String = "Utf8"
        'その他
        Public Const DEF_CERTIFICATIONCHARSET_OTHER As String = "Other"
#End Region

#Region "Property"
        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="Enable")> _
        Public Property Enable() As String
            Get
                ' Enable holds "On" or "Off" text and starts as "Off"; IsEnable is its Boolean
                ' view.
                Enable = myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Proxy
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="Proxy")> _
        Public Property Proxy() As Parameter.CWebDavProxy
            Get
                Proxy = myProxy
            End Get
            Set(ByVal Value As Parameter.CWebDavProxy)
                ' Copy and Equals call Proxy.Copy and Proxy.Equals, so assigning Nothing here
                ' makes both raise NullReferenceException.
                myProxy = Value
            End Set
        End Property
        ''' <summary>
        ''' TimeOut
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="TimeOut")> _
        Public Property TimeOut() As String
            Get
                TimeOut = myTimeOut
            End Get
            Set(ByVal Value As String)
                ' TimeOut is kept as text with the default "5"; Equals compares it as text, so "5"
                ' and "05" are different.
                myTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' CertificationCharSet
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="CertificationCharSet")> _
        Public Property CertificationCharSet() As String
            Get
                CertificationCharSet = myCertificationCharSet
            End Get
            Set(ByVal Value As String)
                ' Any text is stored. DEF_CERTIFICATIONCHARSET_UTF8 and
                ' DEF_CERTIFICATIONCHARSET_OTHER are the two values this class names, and New
                ' starts with "Other". Equals compares ordinally, so "utf8" does not match "Utf8".
                myCertificationCharSet = Value
            End Set
        End Property
        ''' <summary>
        ''' VerificationStrength
        ''' </summary>
        ''' <remarks></remarks>
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                ' Without an XmlElement attribute XmlSerializer names the element after the
                ' property itself, VerificationStrength.
                VerificationStrength = myVerificationStrength
            End Get
            Set(ByVal Value As Parameter.CVerificationStrength)
                ' Copy and Equals call VerificationStrength.Copy and VerificationStrength.Equals,
                ' so this must stay non-Nothing; New creates one.
                myVerificationStrength = Value
            End Set
        End Property
        ''' <summary>
        ''' ChunkSend
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="ChunkSend")> _
        Public Property ChunkSend() As String
            Get
                ChunkSend = myChunkSend
            End Get
            Set(ByVal Value As String)
                ' ChunkSend holds "On" or "Off" text, starts as "Off", and is read as a Boolean by
                ' IsChunkSendEnable.
                myChunkSend = Value
            End Set
        End Property
#End Region

        '*********************************************************************
        '	機能		: コンストラクタ
        '	機能説明: 値の初期化を行う
        '	備考		: 
        '*********************************************************************
        Public Sub New()
            'メンバ変数を初期化
            'Enable
            myEnable = FUNC_STATUS_OFF
            'Proxy
            myProxy = New Parameter.CWebDavProxy
            'TimeOut
            myTimeOut = "5"
            '認証文字コード
            myCertificationCharSet = DEF_CERTIFICATIONCHARSET_OTHER
            'VerificationStrength
            myVerificationStrength = New Parameter.CVerificationStrength
            'ChunkSend
            myChunkSend = FUNC_STATUS_OFF
        End Sub

        '*********************************************************************
        '	機能		: Copy
        '	機能説明: コピーを返す
        '	返り値	: オブジェクト
        '	備考		: 
        '*********************************************************************
        Public Function Copy() As CWebDavSetting
            ' Strings are shared, which is enough because they are immutable. Proxy and
            ' VerificationStrength are replaced with the results of their own Copy calls, so both
            ' must be non-Nothing here.
            Copy = Nothing
            'ローカル変数の宣言
            Dim tmpData As CWebDavSetting
            'コピーする
            tmpData = New CWebDavSetting
            With tmpData
                'Enable
                .Enable = Enable
                'Proxy
                .Proxy = Proxy.Copy
                'TimeOut
                .TimeOut = TimeOut
                'CertificationCharSet
                .CertificationCharSet = CertificationCharSet
                'VerificationStrength
                .VerificationStrength = VerificationStrength.Copy
                'ChunkSend
                .ChunkSend = ChunkSend

            End With
            'オブジェクトを返す
            Copy = tmpData
        End Function

        '*********************************************************************
        '	機能		: Equals
        '	機能説明: オブジェクトの内容比較
        '	返り値	: True :同じ内容の場合
        '	　　　　: False:異なる内容の場合
        '	引数		: objInfo:比較対象のオブジェクト
        '	備考		: 
        '*********************************************************************
        Public Function Equals(ByVal objInfo As CWebDavSetting) As Boolean
            ' Checks run Enable, Proxy, TimeOut, the character set, VerificationStrength and
            ' ChunkSend, and the first difference returns False.
            Equals = False
            'ローカル変数の宣言
            Dim obj As CWebDavSetting

            'Enable設定が異なる場合
            obj = objInfo
            ' String fields use String.Equals, which is ordinal and case-sensitive, so "on"
            ' differs from "On" although IsEnable reads both as True. objInfo must not be Nothing.
            If Enable.Equals(obj.Enable) = False Then
                Exit Function
            End If
            'Proxy設定が異なる場合
            If Proxy.Equals(obj.Proxy) = False Then
                ' Nested objects decide their equality with their own Equals.
                Equals = False
                Exit Function
            End If
            'TimeOut設定が異なる場合
            If TimeOut.Equals(obj.TimeOut) = False Then
                Exit Function
            End If
            '認証文字コード設定が異なる場合
            If CertificationCharSet.Equals(obj.CertificationCharSet) = False Then
                Exit Function
            End If
            'VerificationStrength設定が異なる場合
            If VerificationStrength.Equals(obj.VerificationStrength) = False Then
                Equals = False
                Exit Function
            End If
            'ChunkSend設定が異なる場合
            If ChunkSend.Equals(obj.ChunkSend) = False Then
                Exit Function
            End If
            obj = Nothing
            Equals = True

        End Function

#Region "XML不要項目"
        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so only the Enable text is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only text equal to "Off" reads as False. Anything else, including "", Nothing or
                ' "True", reads as True, which is the opposite default of the On-only test in
                ' CAutoReceiveCheck.
                If myEnable = FUNC_STATUS_OFF Then
                    IsEnable = False
                Else
                    IsEnable = True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only the two constants, so the XML text is "On" or "Off" once
                ' IsEnable has been set.
                If value Then
                    myEnable = FUNC_STATUS_ON
                Else
                    myEnable = FUNC_STATUS_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsChunkSendEnable() As Boolean
            Get
                ' Same rule for ChunkSend: only "Off" reads as False, and any other text, empty or
                ' Nothing included, reads as True.
                If myChunkSend = FUNC_STATUS_OFF Then
                    IsChunkSendEnable = False
                Else
                    IsChunkSendEnable = True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Like IsEnable, the setter writes only "On" or "Off".
                If value Then
                    myChunkSend = FUNC_STATUS_ON
                Else
                    myChunkSend = FUNC_STATUS_OFF
                End If
            End Set
        End Property
#End Region

    End Class


    '*******************************************************************************
    'WebService Setting
    '*******************************************************************************
    <System.Xml.Serialization.XmlType(TypeName:="WebServiceSetting")> _
    Public Class CWebServiceSetting
        '*********************************************************************
        '	メンバ変数宣言
        '*********************************************************************
        Private myWebService As Parameter.CWebService
        Private myPrintService As Parameter.CPrintService
        Private myScanService As Parameter.CScanService

        '*********************************************************************
        '	Property定義
        '*********************************************************************
        ''' <summary>
        ''' WebService
        ''' </summary>
        ''' <remarks></remarks>
        Public Property WebService() As Parameter.CWebService
            Get
                WebService = myWebService
            End Get
            Set(ByVal Value As Parameter.CWebService)
                myWebService = Value
            End Set
        End Property

        ''' <summary>
        ''' プリントサービス
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PrintService() As Parameter.CPrintService
            Get
                PrintService = myPrintService
            End Get
            Set(ByVal Value As Parameter.CPrintService)
                myPrintService = Value
            End Set
        End Property

        ''' <summary>
        ''' スキャンサービス
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ScanService() As Parameter.CScanService
            Get
                ScanService = myScanService
            End Get
            Set(ByVal Value As Parameter.CScanService)
                myScanService = Value
            End Set
        End Property


        '*********************************************************************
        '	機能		: コンストラクタ
        '	機能説明: 値の初期化を行う
        '	備考		: 
        '*********************************************************************
        Public Sub New()
            'メンバ変数を初期化
            Me.myWebService = New Parameter.CWebService
            ' New creates all three nested objects, and Copy and Equals call into each one, so
            ' none of them may be set to Nothing.
            Me.myPrintService = New Parameter.CPrintService
            Me.myScanService = New Parameter.CScanService
        End Sub

        '*********************************************************************
        '	機能		: Copy
        '	機能説明: コピーを返す
        '	返り値	: オブジェクト
        '	備考		: 
        '*********************************************************************
        Public Function Copy() As CWebServiceSetting
            Copy = Nothing
            'ローカル変数の宣言
            Dim tmpData As CWebServiceSetting
            'コピーする
            tmpData = New CWebServiceSetting
            With tmpData
                ' Each nested object is copied through its own Copy, and the defaults New put into
                ' tmpData are replaced, not merged.
                .WebService = Me.WebService.Copy
                .PrintService = Me.PrintService.Copy
                .ScanService = Me.ScanService.Copy
            End With
            'オブジェクトを返す
            Copy = tmpData
        End Function

        '*********************************************************************
        '	機能		: Equals
        '	機能説明: オブジェクトの内容比較
        '	返り値	: True :同じ内容の場合
        '	　　　　: False:異なる内容の場合
        '	引数		: objInfo:比較対象のオブジェクト
        '	備考		: 
        '*********************************************************************
        Public Function Equals(ByVal objInfo As CWebServiceSetting) As Boolean
            Equals = False
            'ローカル変数の宣言
            Dim tmpObj As CWebServiceSetting

            'WebService設定が異なる場合
            tmpObj = objInfo
            ' Checks run WebService, PrintService and ScanService in that order, and each nested
            ' Equals decides its part. objInfo must not be Nothing.
            If Me.WebService.Equals(tmpObj.WebService) = False Then
                Exit Function
            End If
            'PrintService設定が異なる場合
            If Me.PrintService.Equals(tmpObj.PrintService) = False Then
                Exit Function
            End If
            'ScanService設定が異なる場合
            If Me.ScanService.Equals(tmpObj.ScanService) = False Then
                Exit Function
            End If
            'オブジェクトの解放
            tmpObj = Nothing
            Equals = True
        End Function

    End Class

    '*******************************************************************************
    'Windowsネットワーク
    '*******************************************************************************
    <System.Xml.Serialization.XmlType(TypeName:="WindowsNetwork")> _
    Public Class CWindowsNetwork
        '*********************************************************************
        '	メンバ変数宣言
        '*********************************************************************
        'WorkGroup
        Private myWorkGroup As String
        'Host
        Private myHost As String
        'Comment
        Private myComment As String
        'ScanFunction
        Private myScanFunction As Parameter.CScanFunction
        'PrintFunction
        Private myPrintFunction As Parameter.CPrintFunction
        'Wins
        Private myWins As Parameter.CWins
        'Enable
        '接続未確定のため"False"で固定するので、XMLには保持しない
        Private myEnable As String
        'DirectHosting
        Private myDirectHosting As String

#Region "定数定義"
        '機能ステータス
        'On
        Private Const FUNC_STATUS_ON As String = "On"
        'Off
        Private Const FUNC_STATUS_OFF As String = "Off"
#End Region

        '*********************************************************************
        '	コンストラクタ
        '*********************************************************************
        Public Sub New()
            'メンバ変数を初期化
            myWorkGroup = ""
            myHost = ""
            myComment = ""
            ' The three nested objects are created here because Copy and Equals call into each of
            ' them.
            myScanFunction = New Parameter.CScanFunction
            myPrintFunction = New Parameter.CPrintFunction
            myWins = New Parameter.CWins
            ' Assigning the Boolean False to this String field stores "False", the text IsEnable
            ' converts back.
            myEnable = False
            ' DirectHosting starts as "Off", which IsEnableDirectHosting reads as False.
            myDirectHosting = FUNC_STATUS_OFF
        End Sub

        '*********************************************************************
        '	プロパティ
        '*********************************************************************
        ''' <summary>
        ''' WorkGroup
        ''' </summary>
        ''' <remarks></remarks>
        Public Property WorkGroup() As String
            Get
                WorkGroup = myWorkGroup
            End Get
            Set(ByVal Value As String)
                myWorkGroup = Value
            End Set
        End Property
        ''' <summary>
        ''' Host
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Host() As String
            Get
                Host = myHost
            End Get
            Set(ByVal Value As String)
                myHost = Value
            End Set
        End Property
        ''' <summary>
        ''' Comment
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Comment() As String
            Get
                Comment = myComment
            End Get
            Set(ByVal Value As String)
                myComment = Value
            End Set
        End Property
        ''' <summary>
        ''' ScanFunction
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ScanFunction() As Parameter.CScanFunction
            Get
                ScanFunction = myScanFunction
            End Get
            Set(ByVal Value As Parameter.CScanFunction)
                ' Copy and Equals call ScanFunction.Copy and ScanFunction.Equals, so assigning
                ' Nothing here makes them raise NullReferenceException; the same holds for the
                ' PrintFunction and Wins setters.
                myScanFunction = Value
            End Set
        End Property
        ''' <summary>
        ''' PrintFunction
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PrintFunction() As Parameter.CPrintFunction
            Get
                PrintFunction = myPrintFunction
            End Get
            Set(ByVal Value As Parameter.CPrintFunction)
                myPrintFunction = Value
            End Set
        End Property
        ''' <summary>
        ''' Wins
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Wins() As Parameter.CWins
            Get
                Wins = myWins
            End Get
            Set(ByVal Value As Parameter.CWins)
                myWins = Value
            End Set
        End Property
        ''' <summary>
        ''' DirectHosting
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DirectHosting() As String
            Get
                DirectHosting = myDirectHosting
            End Get
            Set(ByVal Value As String)
                myDirectHosting = Value
            End Set
        End Property

        '*********************************************************************
        '	機能説明 : コピー
        '	備考		:
        '*********************************************************************
        Public Function Copy() As CWindowsNetwork
            ' The copy keeps IsEnable, but Equals leaves it out. ScanFunction, PrintFunction and
            ' Wins must be non-Nothing.
            Copy = Nothing
            'ローカル変数の宣言
            Dim tmpData As CWindowsNetwork
            'コピーする
            tmpData = New CWindowsNetwork
            ' Nested objects are replaced with their own copies, and strings are shared as
            ' immutable values. myEnable is reachable only through New and the IsEnable setter, so
            ' it always holds "True" or "False", and the round trip through IsEnable in this block
            ' cannot fail.
            With tmpData
                'WorkGroup
                .WorkGroup = WorkGroup
                'Host
                .Host = Host
                'Comment
                .Comment = Comment
                'ScanFunction
                .ScanFunction = ScanFunction.Copy
                'PrintFunction
                .PrintFunction = PrintFunction.Copy
                'Wins
                .Wins = Wins.Copy
                'DirectHosting
                .DirectHosting = DirectHosting
                'IsEnable
                .IsEnable = IsEnable
            End With
            'オブジェクトを返す
            Copy = tmpData
        End Function

        '*********************************************************************
        '	機能説明 : 比較
        '	備考		:
        '*********************************************************************
        Public Function Equals(ByVal objInfo As CWindowsNetwork) As Boolean
            ' Early exits keep False; all seven compared fields must match for True.
            Equals = False
            'ローカル変数の宣言
            Dim tmpObj As CWindowsNetwork

            'WorkGroup設定が異なる場合
            tmpObj = objInfo
            ' String.Equals is ordinal and case-sensitive. objInfo and this instance's string
            ' fields must not be Nothing.
            If Me.WorkGroup.Equals(tmpObj.WorkGroup) = False Then
                Exit Function
            End If
            'Host設定が異なる場合
            If Me.Host.Equals(tmpObj.Host) = False Then
                Exit Function
            End If
            'Comment設定が異なる場合
            If Me.Comment.Equals(tmpObj.Comment) = False Then
                Exit Function
            End If
            'ScanFunction設定が異なる場合
            If Me.ScanFunction.Equals(tmpObj.ScanFunction) = False Then
                ' Nested settings are compared by their own Equals.
                Exit Function
            End If
            'PrintFunction設定が異なる場合
            If Me.PrintFunction.Equals(tmpObj.PrintFunction) = False Then
                Exit Function
            End If
            'Wins設定が異なる場合
            If Me.Wins.Equals(tmpObj.Wins) = False Then
                Exit Function
            End If
            'DirectHosting設定が異なる場合
            If Me.DirectHosting.Equals(tmpObj.DirectHosting) = False Then
                ' DirectHosting is compared as text, so "on" and "On" differ although
                ' IsEnableDirectHosting reads both as True.
                Exit Function
            End If
            'オブジェクトの解放
            tmpObj = Nothing
            Equals = True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableDirectHosting() As Boolean
            Get
                ' Only text equal to "Off" reads as False; "", Nothing or any other text reads as
                ' True.
                If myDirectHosting = FUNC_STATUS_OFF Then
                    IsEnableDirectHosting = False
                Else
                    IsEnableDirectHosting = True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only "On" or "Off", so the getter then returns the value last
                ' set.
                If value Then
                    myDirectHosting = FUNC_STATUS_ON
                Else
                    myDirectHosting = FUNC_STATUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' This XmlIgnore property is the only public access to myEnable, so the flag is never
        ''' written to or read from the XML. After deserialization through the parameterless
        ''' constructor it keeps the "False" set by New.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool converts the "True" or "False" text; since only New and the setter below
                ' write the field, the value is always one of those two.
                IsEnable = CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean gives "True" or "False".
                myEnable = CStr(Value)
            End Set
        End Property

    End Class


End Namespace
