' Records which device functions are supported, keeping each one as a string so the XML holds text
' such as "True", "False", "On" or "Off". XmlSerializer writes the string properties. The
' IsSupport properties are marked XmlIgnore and convert between that text and Boolean on every
' read and write. Copy and Equals work only on the stored strings, so two objects that read as the
' same Booleans can still compare unequal if their text differs. The first five flags treat an
' empty string as unsupported, SipAdapter and Ifax start as "False", and IpAddressFax uses
' "On"/"Off".
Imports System.Xml.Serialization
Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' デバイス設定の一般情報設定データクラス
    ''' (デバイス設定：管理者設定:一般情報設定 対応機能Webページ)
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30.Device.AdminSetting.DetailInfo")> _
     Public Class CSupportFunction


#Region "Member"
        ''' <summary>
        ''' The first five fields start empty, which their IsSupport getters read as False without
        ''' calling CBool.
        ''' </summary>
        Private myCopy As String = ""
        Private myPrint As String = ""
        Private myScan As String = ""
        Private myFax As String = ""
        Private myFax2 As String = ""
        ''' <summary>
        ''' CStr(False) yields "False", so SipAdapter and Ifax read as unsupported by default; their
        ''' getters parse the text without an empty check, so they rely on it holding Boolean or
        ''' numeric text.
        ''' </summary>
        Private mySipAdapter As String = CStr(False)
        Private myIfax As String = CStr(False)
        ''' <summary>
        ''' The default "Off" makes IsSupportIpAddressFax False for a new instance.
        ''' </summary>
        Private myIpAddressFax As String = "Off"
#End Region

#Region "Property"

        ''' <summary>
        ''' コピー機能の設定
        ''' </summary>
        ''' <value>コピー機能の設定</value>
        ''' <remarks></remarks>
        Public Property CopyInfo() As String
            Get
                ' The property is CopyInfo because this class already has a Copy method and a
                ' property cannot share that name; XmlSerializer therefore writes this value under
                ' CopyInfo.
                Return Me.myCopy
            End Get
            Set(ByVal Value As String)
                Me.myCopy = Value
            End Set
        End Property

        ''' <summary>
        ''' プリント機能の設定
        ''' </summary>
        ''' <value>プリント機能の設定</value>
        ''' <remarks></remarks>
        Public Property Print() As String
            Get
                Return Me.myPrint
            End Get
            Set(ByVal Value As String)
                Me.myPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' スキャン機能の設定
        ''' </summary>
        ''' <value>スキャン機能の設定</value>
        ''' <remarks></remarks>
        Public Property Scan() As String
            Get
                Return Me.myScan
            End Get
            Set(ByVal Value As String)
                Me.myScan = Value
            End Set
        End Property

        ''' <summary>
        ''' ファクス機能の設定
        ''' </summary>
        ''' <value>ファクス機能の設定</value>
        ''' <remarks></remarks>
        Public Property Fax() As String
            Get
                Return Me.myFax
            End Get
            Set(ByVal Value As String)
                Me.myFax = Value
            End Set
        End Property
        ''' <summary>
        ''' 2ndファクス機能の設定
        ''' </summary>
        ''' <value>2ndファクス機能の設定</value>
        ''' <remarks></remarks>
        Public Property Fax2() As String
            Get
                Return Me.myFax2
            End Get
            Set(ByVal Value As String)
                Me.myFax2 = Value
            End Set
        End Property

        ''' <summary>
        ''' SIPAdapter機能の設定
        ''' </summary>
        ''' <value>SIPAdapter機能の設定</value>
        ''' <remarks></remarks>
        Public Property SipAdapter() As String
            Get
                Return Me.mySipAdapter
            End Get
            Set(ByVal Value As String)
                ' Stores any text; only Boolean or numeric text can be read back through
                ' IsSupportSipAdapter without an exception.
                Me.mySipAdapter = Value
            End Set
        End Property

        ''' <summary>
        ''' Ifax機能の設定
        ''' </summary>
        ''' <value>Ifax機能の設定</value>
        ''' <remarks></remarks>
        Public Property Ifax() As String
            Get
                Return Me.myIfax
            End Get
            Set(ByVal Value As String)
                Me.myIfax = Value
            End Set
        End Property

        ''' <summary>
        ''' IPアドレスFax機能の設定
        ''' </summary>
        ''' <value>IPアドレスFax機能の設定</value>
        ''' <remarks></remarks>
        Public Property IpAddressFax() As String
            Get
                Return Me.myIpAddressFax
            End Get
            Set(ByVal Value As String)
                ' Stores any text; IsSupportIpAddressFax treats only "Off" as unsupported.
                Me.myIpAddressFax = Value
            End Set
        End Property
#End Region

#Region "constructor"
        ''' <summary>
        ''' コンストラクタです。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'プロパティー初期設定

        End Sub
#End Region

#Region "method"
        ''' <summary>
        ''' データー複製処理
        ''' </summary>
        ''' <returns>複製本体</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSupportFunction
            ' Copies the raw strings, not the Boolean views, so unusual text such as "1" survives
            ' the clone unchanged.
            Dim objCopy As New CSupportFunction
            With objCopy
                .CopyInfo = Me.CopyInfo
                .Print = Me.Print
                .Scan = Me.Scan
                .Fax = Me.Fax
                .Fax2 = Me.Fax2
                .SipAdapter = Me.SipAdapter
                .Ifax = Me.Ifax
                .IpAddressFax = Me.IpAddressFax

            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSupportFunction) As Boolean

            ' objInfo must not be Nothing. Comparison is on the stored text with ordinal
            ' String.Equals, so Fax "True" and Fax "1" compare unequal even though both make
            ' IsSupportFax return True.
            With objInfo
                If Not Me.CopyInfo.Equals(.CopyInfo) Then Return False
                If Not Me.Print.Equals(.Print) Then Return False
                If Not Me.Scan.Equals(.Scan) Then Return False
                If Not Me.Fax.Equals(.Fax) Then Return False
                If Not Me.Fax2.Equals(.Fax2) Then Return False
                If Not Me.SipAdapter.Equals(.SipAdapter) Then Return False
                If Not Me.Ifax.Equals(.Ifax) Then Return False
                If Not Me.IpAddressFax.Equals(.IpAddressFax) Then Return False


            End With
            Return True
        End Function

        ''' <summary>コピー機能情報の対応フラグ取得処理 Device.AdminSetting.DetailInfo.CSupportFunction.SupportCopy</summary>
        ''' <value>コピー機能情報の対応フラグ</value>
        ''' <returns> コピー機能情報対応時：True/非対応時：False</returns>
        <XmlIgnore()> Public Property IsSupportCopy() As Boolean
            Get
                ' AndAlso short-circuits, so an empty string (and Nothing, which VB string
                ' comparison treats as empty) gives False without reaching CBool. CBool accepts
                ' "True" or "False" in any letter case, and numeric text, where "0" gives False
                ' and "1" or "-1" gives True; other text such as "On" throws InvalidCastException.
                Dim ret As Boolean = myCopy <> "" AndAlso CBool(myCopy)
                Return ret
            End Get
            Set(ByVal Value As Boolean)
                ' CStr(True) stores "True" and CStr(False) stores "False", so a value set here
                ' reads back unchanged and is serialized through CopyInfo.
                myCopy = CStr(Value)
            End Set
        End Property '22_コピー機能文字列

        ''' <summary>プリント機能情報の対応フラグ取得処理 Device.AdminSetting.DetailInfo.CSupportFunction.SupportPrint</summary>
        ''' <value>プリント機能情報の対応フラグ</value>
        ''' <returns> プリント機能情報対応時：True/非対応時：False</returns>
        <XmlIgnore()> Public Property IsSupportPrint() As Boolean
            Get
                ' Same rule as IsSupportCopy: empty reads as False, and any other text must
                ' convert with CBool.
                Dim ret As Boolean = myPrint <> "" AndAlso CBool(myPrint)
                Return ret
            End Get
            Set(ByVal Value As Boolean)
                myPrint = CStr(Value)
            End Set
        End Property '24_プリント機能文字列

        ''' <summary>スキャン機能情報の対応フラグ取得処理 Device.AdminSetting.DetailInfo.CSupportFunction.SupportScan</summary>
        ''' <value>スキャン機能情報の対応フラグ</value>
        ''' <returns> スキャン機能情報対応時：True/非対応時：False</returns>
        <XmlIgnore()> Public Property IsSupportScan() As Boolean
            Get
                ' Same empty-then-CBool rule as IsSupportCopy, applied to the scan string.
                Dim ret As Boolean = myScan <> "" AndAlso CBool(myScan)
                Return ret
            End Get
            Set(ByVal Value As Boolean)
                myScan = CStr(Value)
            End Set
        End Property '25_スキャン機能文字列	

        ''' <summary>ファクス機能情報の対応フラグ取得処理 Device.AdminSetting.DetailInfo.CSupportFunction.IsSupportFax</summary>
        ''' <value>ファクス機能情報の対応フラグ</value>
        ''' <returns>ファクス機能情報対応時：True/非対応時：False</returns>
        ''' <remarks> </remarks>
        <XmlIgnore()> Public Property IsSupportFax() As Boolean
            Get
                ' Same empty-then-CBool rule, applied to the fax string.
                Dim ret As Boolean = myFax <> "" AndAlso CBool(myFax)
                Return ret
            End Get
            Set(ByVal Value As Boolean)
                myFax = CStr(Value)
            End Set
        End Property '31_ファクス機能文字列

        ''' <summary>2ndファクス機能情報の対応フラグ取得処理 Device.AdminSetting.DetailInfo.CSupportFunction.Fax2ndNotSupported</summary>
        ''' <value>2ndファクス機能情報の対応フラグ</value>
        ''' <returns>2ndファクス機能情報対応時：True/非対応時：False</returns>
        <XmlIgnore()> Public Property IsSupportFax2nd() As Boolean
            Get
                ' Same empty-then-CBool rule, applied to the second fax string.
                Dim ret As Boolean = myFax2 <> "" AndAlso CBool(myFax2)
                Return ret
            End Get
            Set(ByVal Value As Boolean)
                myFax2 = CStr(Value)
            End Set
        End Property '32_2ndファクス機能文字列

        ''' <summary>SIPAdapter機能情報の対応フラグ取得処理 Device.AdminSetting.DetailInfo.CSupportFunction.SIPAdapterNotSupported</summary>
        ''' <value>SIPAdapter機能情報の対応フラグ</value>
        ''' <returns>SIPAdapter機能情報対応時：True/非対応時：False</returns>
        <XmlIgnore()> Public Property IsSupportSipAdapter() As Boolean
            Get
                ' Without an empty check, this relies on the field holding convertible text. That
                ' holds for the default "False" and for anything written by this setter, but if
                ' SipAdapter has been set to "", CBool raises InvalidCastException.
                Dim ret As Boolean = CBool(mySipAdapter)
                Return ret
            End Get
            Set(ByVal Value As Boolean)
                mySipAdapter = CStr(Value)
            End Set
        End Property

        ''' <summary>Ifax機能情報の対応フラグ取得処理 Device.AdminSetting.DetailInfo.CSupportFunction.IfaxNotSupported</summary>
        ''' <value>Ifax機能情報の対応フラグ</value>
        ''' <returns>Ifax機能情報対応時：True/非対応時：False</returns>
        <XmlIgnore()> Public Property IsSupportIfax() As Boolean
            Get
                ' As with IsSupportSipAdapter, the default "False" reads as False, and text that
                ' is neither Boolean nor numeric throws.
                Dim ret As Boolean = CBool(myIfax)
                Return ret
            End Get
            Set(ByVal Value As Boolean)
                myIfax = CStr(Value)
            End Set
        End Property

        ''' <summary>IPアドレスFax機能情報の対応フラグ取得処理 Device.AdminSetting.DetailInfo.CSupportFunction.IPAddressFaxNotSupported</summary>
        ''' <value>IPアドレスFax機能情報の対応フラグ</value>
        ''' <returns>IPアドレスFax機能情報対応時：True/非対応時：False</returns>
        <XmlIgnore()> Public Property IsSupportIpAddressFax() As Boolean
            Get
                ' Only "Off" means unsupported; "On", an empty string or other text reads as True.
                If myIpAddressFax = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes "On" or "Off", so the getter maps the stored text back to the same
                ' Boolean.
                If (Value = True) Then
                    myIpAddressFax = "On"
                Else
                    myIpAddressFax = "Off"
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
