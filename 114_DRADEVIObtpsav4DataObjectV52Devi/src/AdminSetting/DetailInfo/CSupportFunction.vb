' Records which device functions are supported, keeping two text conventions side by side. Copy,
' Print, Scan and Fax hold Boolean text: their IsSupport properties convert it with CBool and
' write back "True" or "False". DeviceSubTray, FtpPrinterFunc and CustomDocumentMode hold
' "On"/"Off" text, which their IsSupport properties match case-insensitively. Only the string
' properties are serialized, since every IsSupport property is marked XmlIgnore. Copy carries the
' raw strings over and Equals compares those raw strings, so two instances reporting the same
' support can still be unequal.
Option Strict On
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' サポートしている機能クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV52.Device.AdminSetting.DetailInfo")> _
    Public Class CSupportFunction

#Region "定数"
        ''' <summary>
        ''' Used only by the three On/Off properties. The four CBool-based properties never read or
        ''' write these constants.
        ''' </summary>
        Private Const FUNC_STAUS_ON As String = "On"
        Private Const FUNC_STAUS_OFF As String = "Off"
#End Region

#Region "プロパティ"

        ''' <summary>
        ''' The property over this field is named CopyInfo, because a property named Copy would
        ''' clash with the Copy function of this class.
        ''' </summary>
        Private myCopy As String
        ''' <summary>
        ''' コピー機能がサポートしているかどうか
        ''' </summary>
        ''' <value>True: サポートしている, False:サポートしていない</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CopyInfo() As String
            Get
                Return Me.myCopy
            End Get
            Set(ByVal value As String)
                Me.myCopy = value
            End Set
        End Property

        Private myPrint As String
        ''' <summary>
        ''' プリント機能がサポートしているかどうか
        ''' </summary>
        ''' <value>True: サポートしている, False:サポートしていない</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Print() As String
            Get
                Return Me.myPrint
            End Get
            Set(ByVal value As String)
                Me.myPrint = value
            End Set
        End Property

        Private myScan As String
        ''' <summary>
        ''' スキャン機能がサポートしているかどうか
        ''' </summary>
        ''' <value>True: サポートしている, False:サポートしていない</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Scan() As String
            Get
                Return Me.myScan
            End Get
            Set(ByVal value As String)
                Me.myScan = value
            End Set
        End Property

        Private myFax As String
        ''' <summary>
        ''' Fax機能がサポートしているかどうか
        ''' </summary>
        ''' <value>True: サポートしている, False:サポートしていない</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Fax() As String
            Get
                Return Me.myFax
            End Get
            Set(ByVal value As String)
                Me.myFax = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the four fields above, this holds "On"/"Off" text, which IsSupportDeviceSubTray
        ''' reads case-insensitively.
        ''' </summary>
        Private myDeviceSubTray As String
        ''' <summary>
        ''' DeviceサブトレーがOnかOffか
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceSubTray() As String
            Get
                Return Me.myDeviceSubTray
            End Get
            Set(ByVal value As String)
                Me.myDeviceSubTray = value
            End Set
        End Property

        Private myFtpPrinterFunc As String
        ''' <summary>
        ''' FTPプリントがOnかOffか
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FtpPrinterFunc() As String
            Get
                Return Me.myFtpPrinterFunc
            End Get
            Set(ByVal value As String)
                Me.myFtpPrinterFunc = value
            End Set
        End Property

        Private myCustomDocumentMode As String
        ''' <summary>
        ''' カスタム文書変換Onまたは、Offかどうか
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CustomDocumentMode() As String
            Get
                Return Me.myCustomDocumentMode
            End Get
            Set(ByVal value As String)
                Me.myCustomDocumentMode = value
            End Set
        End Property



#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The four main functions start empty, which IsSupportCopy and its siblings read as
            ' False until the value is set or deserialized.
            Me.myCopy = ""
            Me.myPrint = ""
            Me.myScan = ""
            Me.myFax = ""
            ' DeviceSubTray starts off while FTP printing and custom document mode start on, so a
            ' new instance reports True from IsSupportFtpPrinterFunc and
            ' IsSupportCustomDocumentMode.
            Me.myDeviceSubTray = FUNC_STAUS_OFF
            Me.myFtpPrinterFunc = FUNC_STAUS_ON
            Me.myCustomDocumentMode = FUNC_STAUS_ON
        End Sub

#End Region

        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns>ディープコピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSupportFunction

            Dim cloneInstance As New CSupportFunction

            With cloneInstance
                ' Copies the stored text as it is, so values such as "1", "true" or "on" keep
                ' their exact spelling in the copy.
                .CopyInfo = Me.CopyInfo
                .Print = Me.Print
                .Scan = Me.Scan
                .Fax = Me.Fax
                .DeviceSubTray = Me.DeviceSubTray
                .FtpPrinterFunc = Me.FtpPrinterFunc
                .CustomDocumentMode = Me.CustomDocumentMode
            End With

            Return cloneInstance

        End Function

        ''' <summary>
        ''' サポートしている機能と比べ、同じ場合、Trueを返す
        ''' </summary>
        ''' <param name="objInfo">比べる対象</param>
        ''' <returns>True：同じ場合</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSupportFunction) As Boolean
            ' Compares the raw strings with ordinal, case-sensitive String.Equals. So "True" and
            ' "true" differ even though IsSupportCopy reads both as True, and "On" and "ON" differ
            ' although the On/Off properties treat them alike. objInfo must not be Nothing, and a
            ' Nothing field on this side fails its line.
            With objInfo
                If Not Me.CopyInfo.Equals(.CopyInfo) Then Return False
                If Not Me.Print.Equals(.Print) Then Return False
                If Not Me.Scan.Equals(.Scan) Then Return False
                If Not Me.Fax.Equals(.Fax) Then Return False
                If Not Me.DeviceSubTray.Equals(.DeviceSubTray) Then Return False
                If Not Me.FtpPrinterFunc.Equals(.FtpPrinterFunc) Then Return False
                If Not Me.CustomDocumentMode.Equals(.CustomDocumentMode) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' コピー機能をサポートしている場合、Trueを返す
        ''' </summary>
        ''' <value>True: サポートしている, False:サポートしていない</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsSupportCopy() As Boolean
            Get
                ' VB's <> treats Nothing as an empty string, so Nothing and "" both short-circuit
                ' to False. Otherwise CBool parses the text: "True" in any case gives True,
                ' "False" gives False, and numeric text gives True unless it is zero. Text such as
                ' "On" cannot be converted and raises InvalidCastException.
                Return Me.myCopy <> "" AndAlso CBool(Me.myCopy)
            End Get
            Set(ByVal value As Boolean)
                ' CStr(True) gives "True" and CStr(False) gives "False", so a value written
                ' through this setter always parses back with CBool.
                Me.myCopy = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' プリント機能をサポートしている場合、Trueを返す
        ''' </summary>
        ''' <value>True: サポートしている, False:サポートしていない</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsSupportPrint() As Boolean
            Get
                ' Same parsing as IsSupportCopy, applied to the Print text.
                Return Me.myPrint <> "" AndAlso CBool(Me.myPrint)
            End Get
            Set(ByVal value As Boolean)
                Me.myPrint = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' スキャン機能をサポートしている場合、Trueを返す
        ''' </summary>
        ''' <value>True: サポートしている, False:サポートしていない</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsSupportScan() As Boolean
            Get
                Return Me.myScan <> "" AndAlso CBool(Me.myScan)
            End Get
            Set(ByVal value As Boolean)
                Me.myScan = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Fax機能をサポートしている場合、Trueを返す
        ''' </summary>
        ''' <value>True: サポートしている, False:サポートしていない</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsSupportFax() As Boolean
            Get
                ' Same parsing as IsSupportCopy, applied to the Fax text.
                Return Me.myFax <> "" AndAlso CBool(Me.myFax)
            End Get
            Set(ByVal value As Boolean)
                Me.myFax = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' DeviceサブトレーInfoをサポートしている場合、Trueを返す
        ''' </summary>
        ''' <value>True: サポートしている, False:サポートしていない</value>
        ''' <returns></returns>
        ''' <remarks>2011/02/17</remarks>
        <XmlIgnore()> _
        Public Property IsSupportDeviceSubTray() As Boolean
            Get
                ' Nothing and empty text read False here, before ToUpper would be called on a
                ' Nothing field.
                If Me.myDeviceSubTray Is Nothing OrElse Me.myDeviceSubTray.Length = 0 Then
                    Return False
                End If
                ' Both sides are upper-cased, so "on", "On" and "ON" all read True. Anything else,
                ' including "True", reads False.
                If Me.myDeviceSubTray.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes "On" or "Off" exactly, so values set here compare equal under Equals,
                ' which does not ignore case.
                If value Then Me.myDeviceSubTray = FUNC_STAUS_ON Else Me.myDeviceSubTray = FUNC_STAUS_OFF
            End Set
        End Property

        ''' <summary>
        ''' カスタム文書変換machineIDがOnかどうか
        ''' </summary>
        ''' <value>True: サポートしている, False:サポートしていない</value>
        ''' <returns></returns>
        ''' <remarks>2011/02/17</remarks>
        <XmlIgnore()> _
        Public Property IsSupportCustomDocumentMode() As Boolean
            Get
                If Me.myCustomDocumentMode Is Nothing OrElse Me.myCustomDocumentMode.Length = 0 Then
                    Return False
                End If
                ' Same case-insensitive "On" match as IsSupportDeviceSubTray, applied to
                ' CustomDocumentMode.
                If Me.myCustomDocumentMode.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then Me.myCustomDocumentMode = FUNC_STAUS_ON Else Me.myCustomDocumentMode = FUNC_STAUS_OFF
            End Set
        End Property

        ''' <summary>
        ''' FTP印刷OnかOffか
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>2011/04/06</remarks>
        <XmlIgnore()> _
        Public Property IsSupportFtpPrinterFunc() As Boolean
            Get
                If Me.myFtpPrinterFunc Is Nothing OrElse Me.myFtpPrinterFunc.Length = 0 Then
                    Return False
                End If
                ' Same case-insensitive "On" match, applied to FtpPrinterFunc, which the
                ' constructor starts at "On".
                If Me.myFtpPrinterFunc.ToUpper.Equals(FUNC_STAUS_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then Me.myFtpPrinterFunc = FUNC_STAUS_ON Else Me.myFtpPrinterFunc = FUNC_STAUS_OFF
            End Set
        End Property

    End Class
End Namespace
