' Holds the IPP printing settings that XmlSerializer writes under the type name Ipp. The
' constructor fills every field: the two text flags become False, the name, location and info
' strings start empty, fresh authentication, printer URI and operation list objects are created,
' and the SSL mode is set to SslOnly. The enable and accepting flags are kept as text, and
' IsEnable and IsAcceptingJob convert to and from Boolean through Visual Basic implicit
' conversion. Copy and Equals handle the same nine serialized members in the same order.
Imports System.Xml.Serialization
Namespace AdminSetting.Network

    ''' <summary>
    ''' Network情報・IPP設定情報
    ''' </summary>
    ''' <remarks>
    ''' NetworkConfigデータに依存する処理はここに記述する
    ''' </remarks>
    ''' <history>
    ''' [public]	2011/04/18	新規作成
    ''' [public]	2014/06/26	SpecTune *No.3155対応
    ''' [public]	2016/06/30	Irreversible Compression Transmission(#4714)
    ''' </history>
    <XmlType("Ipp")> _
    Public Class CIpp

        ''' <summary>初期値設定</summary>
        ''' <remarks>ヌルだった場合の初期値等変換が必要な場合に記載</remarks>
        Public Sub New()
            ' False.ToString gives the text False, which is the same text IsEnable writes when set
            ' to False, so a new object reads IsEnable as False.
            myEnable = False.ToString
            myPrinterName = ""
            myLocation = ""
            myInfo = ""
            ' This is written as a literal rather than False.ToString, but it holds the same text,
            ' so IsAcceptingJob reads False.
            myAcceptingJob = "False"
            myIppAuthentication = New Parameter.CIppAuthentication
            myPrinterUriList = New Parameter.CPrinterUriList
            myOperationList = New Parameter.COperationList
            ' SslOnly is the default, not Off. A deserialized object keeps this value when the XML
            ' has no IppSslSetting element, because XmlSerializer builds the object through this
            ' constructor.
            myIppSslSetting = SSL_ONLY
        End Sub

        ''' <summary>IPP 有効化</summary>
        ''' <remarks></remarks>
        Private myEnable As String
        ''' <summary>プリンタ名</summary>
        ''' <remarks></remarks>
        Private myPrinterName As String
        ''' <summary>設置場所</summary>
        ''' <remarks></remarks>
        Private myLocation As String
        ''' <summary>情報</summary>
        ''' <remarks></remarks>
        Private myInfo As String
        ''' <summary>プリンタの受付ジョブ</summary>
        ''' <remarks></remarks>
        Private myAcceptingJob As String
        ''' <summary>認証設定</summary>
        ''' <remarks></remarks>
        Private myIppAuthentication As Parameter.CIppAuthentication
        ''' <summary>プリンタURIリスト</summary>
        ''' <remarks></remarks>
        Private myPrinterUriList As Parameter.CPrinterUriList
        ''' <summary>Operation ID リスト</summary>
        ''' <remarks></remarks>
        Private myOperationList As Parameter.COperationList
        ''' <summary>SSL 設定</summary>
        ''' <remarks>IppSslSetting有効フラグ</remarks>
        Private myIppSslSetting As String

#Region " ####CONST#### "
        ''' <summary>PrinterUriList 最大個数</summary>
        ''' <remarks></remarks>
        Public Const PrinterUriList_MAX As Integer = 6
        ''' <summary>OperationList 最大個数</summary>
        ''' <remarks></remarks>
        Public Const OperationList_MAX As Integer = 6
        ''' <summary>SSL設定 Off</summary>
        ''' <remarks></remarks>
        Public Const SSL_OFF As String = "Off"
        ''' <summary>SSL設定 SslOnly</summary>
        ''' <remarks></remarks>
        Public Const SSL_ONLY As String = "SslOnly"
        ''' <summary>SSL設定 SslBoth</summary>
        ''' <remarks></remarks>
        Public Const SSL_BOTH As String = "SslBoth"
#End Region

#Region " ####PROPERTY#### "
        ''' <summary>IPP 有効化</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Set(ByVal value As String)
                myEnable = value
            End Set
            Get
                Return myEnable
            End Get
        End Property
        ''' <summary>プリンタ名</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrinterName() As String
            Set(ByVal value As String)
                myPrinterName = value
            End Set
            Get
                Return myPrinterName
            End Get
        End Property
        ''' <summary>設置場所</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Location() As String
            Set(ByVal value As String)
                myLocation = value
            End Set
            Get
                Return myLocation
            End Get
        End Property
        ''' <summary>情報</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Info() As String
            Set(ByVal value As String)
                myInfo = value
            End Set
            Get
                Return myInfo
            End Get
        End Property
        ''' <summary>プリンタの受付ジョブ</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AcceptingJob() As String
            Set(ByVal value As String)
                myAcceptingJob = value
            End Set
            Get
                Return myAcceptingJob
            End Get
        End Property
        ''' <summary>認証設定</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IppAuthentication() As Parameter.CIppAuthentication
            Set(ByVal value As Parameter.CIppAuthentication)
                ' The getter returns the stored object itself, so edits made through it change
                ' this instance; use Copy to get an independent object.
                myIppAuthentication = value
            End Set
            Get
                Return myIppAuthentication
            End Get
        End Property
        ''' <summary>プリンタURIリスト</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrinterUriList() As Parameter.CPrinterUriList
            Set(ByVal value As Parameter.CPrinterUriList)
                myPrinterUriList = value
            End Set
            Get
                Return myPrinterUriList
            End Get
        End Property
        ''' <summary>Operation ID リスト</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OperationList() As Parameter.COperationList
            Set(ByVal value As Parameter.COperationList)
                myOperationList = value
            End Set
            Get
                Return myOperationList
            End Get
        End Property
        ''' <summary>SSL設定</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Off | SslOnly | SslBoth</remarks>
        Public Property IppSslSetting() As String
            Set(ByVal value As String)
                ' The setter takes any text. SSL_OFF, SSL_ONLY and SSL_BOTH are the values defined
                ' here, but nothing in this class checks for them.
                myIppSslSetting = value
            End Set
            Get
                Return myIppSslSetting
            End Get
        End Property
#End Region

#Region " ####METHOD#### "
        ''' <summary>
        ''' コピーメソッド
        ''' Deep Copy に使用する
        ''' </summary>
        ''' <returns>コピーした値タイプオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIpp
            ' New CIpp runs the constructor, and the fresh Parameter objects it makes are then
            ' replaced by copies of this instance's members, so the result shares no Parameter
            ' object with the source. Strings are assigned directly because they are immutable. A
            ' Nothing Parameter member on this side throws NullReferenceException at its Copy
            ' call.
            Dim objInfo As New CIpp()
            With objInfo
                .Enable = Me.Enable
                .PrinterName = Me.PrinterName
                .Location = Me.Location
                .Info = Me.Info
                .AcceptingJob = Me.AcceptingJob
                .IppAuthentication = Me.IppAuthentication.Copy()
                .PrinterUriList = Me.PrinterUriList.Copy()
                .OperationList = Me.OperationList.Copy()
                .IppSslSetting = Me.IppSslSetting
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' 同一性の確認
        ''' 値タイプの場合はこのメソッドを実装し、内容物で比較を行う
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:内容物が等しい／False:内容物が異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CIpp) As Boolean
            ' Compares the nine members in order and stops at the first difference. Strings
            ' compare by ordinal text, so False and false differ, although IsEnable reads both as
            ' False. Passing Nothing, or holding Nothing in a member on this side, throws
            ' NullReferenceException.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.PrinterName.Equals(.PrinterName) Then Return False
                If Not Me.Location.Equals(.Location) Then Return False
                If Not Me.Info.Equals(.Info) Then Return False
                If Not Me.AcceptingJob.Equals(.AcceptingJob) Then Return False
                If Not Me.IppAuthentication.Equals(.IppAuthentication) Then Return False
                If Not Me.PrinterUriList.Equals(.PrinterUriList) Then Return False
                If Not Me.OperationList.Equals(.OperationList) Then Return False
                If Not Me.IppSslSetting.Equals(.IppSslSetting) Then Return False
            End With
            Return True
        End Function
#End Region

#Region " ####PROPERTY##### "
        ''' <summary>IPP 有効化</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>bool型</remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal value As Boolean)
                ' The Boolean is converted implicitly to its text, True or False, so after this
                ' setter runs, the string Enable property and the XML hold that text.
                myEnable = value
            End Set
            Get
                ' The stored text is converted implicitly to Boolean. True and False in any letter
                ' case convert, while text such as On throws InvalidCastException, so values set
                ' through Enable must be texts that convert.
                Return myEnable
            End Get
        End Property
        ''' <summary>プリンタの受付ジョブ</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>bool型</remarks>
        <XmlIgnore()> _
        Public Property IsAcceptingJob() As Boolean
            Set(ByVal value As Boolean)
                ' Uses the same implicit Boolean-to-text conversion as IsEnable and stores True or
                ' False in AcceptingJob.
                myAcceptingJob = value
            End Set
            Get
                ' Uses the same conversion back to Boolean as IsEnable, with the same exception
                ' for text it cannot read.
                Return myAcceptingJob
            End Get
        End Property
#End Region

    End Class
End Namespace
