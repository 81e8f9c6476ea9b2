' Holds IPP printing settings as an XML-serializable object. It keeps switches and names as text,
' plus an authentication object, printer URI and operation lists, and an SSL mode chosen from
' three constants. XmlSerializer writes the String properties; IsEnable and IsAcceptingJob are
' XmlIgnore views that convert the Enable and AcceptingJob text with CBool and CStr. Copy and
' Equals visit the same nine members in the same order, and use the nested objects' own Copy and
' Equals for the authentication object and the two lists.
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' Ippクラス
    ''' </summary>
    <XmlType(TypeName:="Ipp")>
    Public Class CIpp

        ''' <summary>
        ''' Enable
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' PrinterName
        ''' </summary>
        Private myPrinterName As String = ""
        ''' <summary>
        ''' Location
        ''' </summary>
        Private myLocation As String = ""
        ''' <summary>
        ''' Info
        ''' </summary>
        Private myInfo As String = ""
        ''' <summary>
        ''' AcceptingJob
        ''' </summary>
        Private myAcceptingJob As String = "False"
        ''' <summary>
        ''' IppAuthentication
        ''' </summary>
        Private myIppAuthentication As CIppAuthentication = New CIppAuthentication
        ''' <summary>
        ''' PrinterUriList
        ''' </summary>
        Private myPrinterUriList As CPrinterUriList = New CPrinterUriList
        ''' <summary>
        ''' OperationList
        ''' </summary>
        Private myOperationList As COperationList = New COperationList
        ''' <summary>
        ''' IppSslSetting
        ''' </summary>
        Private myIppSslSetting As String = SSL_ONLY

        ''' <summary>
        ''' PrinterUriList_MAX
        ''' </summary>
        Public Const PrinterUriList_MAX As Integer = 6
        ''' <summary>
        ''' OperationList_MAX
        ''' </summary>
        Public Const OperationList_MAX As Integer = 6

        ''' <summary>
        ''' SSL 無効
        ''' </summary>
        Public Const SSL_OFF As String = "Off"
        ''' <summary>
        ''' SSL 常に使用
        ''' </summary>
        Public Const SSL_ONLY As String = "SslOnly"
        ''' <summary>
        ''' SSL 両方
        ''' </summary>
        Public Const SSL_BOTH As String = "SslBoth"

        ''' <summary>
        ''' Enable
        ''' </summary>
        Public Property Enable() As String
            Get
                ' Returns the text unchanged. The text is usually "True" or "False", as written by
                ' IsEnable's setter, but nothing here validates text set directly or read from
                ' XML.
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' PrinterName
        ''' </summary>
        Public Property PrinterName() As String
            Get
                ' Default is empty text; the name is stored as given, with no length or character
                ' check in this class.
                Return myPrinterName
            End Get
            Set(ByVal value As String)
                myPrinterName = value
            End Set
        End Property

        ''' <summary>
        ''' Location
        ''' </summary>
        Public Property Location() As String
            Get
                Return myLocation
            End Get
            Set(ByVal value As String)
                myLocation = value
            End Set
        End Property

        ''' <summary>
        ''' Info
        ''' </summary>
        Public Property Info() As String
            Get
                Return myInfo
            End Get
            Set(ByVal value As String)
                myInfo = value
            End Set
        End Property

        ''' <summary>
        ''' AcceptingJob
        ''' </summary>
        Public Property AcceptingJob() As String
            Get
                Return myAcceptingJob
            End Get
            Set(ByVal value As String)
                myAcceptingJob = value
            End Set
        End Property

        ''' <summary>
        ''' IppAuthentication
        ''' </summary>
        Public Property IppAuthentication() As CIppAuthentication
            Get
                Return myIppAuthentication
            End Get
            Set(ByVal value As CIppAuthentication)
                myIppAuthentication = value
            End Set
        End Property

        ''' <summary>
        ''' PrinterUriList
        ''' </summary>
        Public Property PrinterUriList() As CPrinterUriList
            Get
                ' Returns the stored list itself. PrinterUriList_MAX (6) is a public bound that
                ' this class does not apply when the list is assigned or copied.
                Return myPrinterUriList
            End Get
            Set(ByVal value As CPrinterUriList)
                myPrinterUriList = value
            End Set
        End Property

        ''' <summary>
        ''' OperationList
        ''' </summary>
        Public Property OperationList() As COperationList
            Get
                ' Returns the stored list itself; OperationList_MAX (6) is likewise not applied by
                ' this class.
                Return myOperationList
            End Get
            Set(ByVal value As COperationList)
                myOperationList = value
            End Set
        End Property

        ''' <summary>
        ''' IppSslSetting
        ''' </summary>
        Public Property IppSslSetting() As String
            Get
                ' The values used by this class are SSL_OFF, SSL_ONLY and SSL_BOTH; a new instance
                ' starts as SSL_ONLY, and any other text is stored as given.
                Return myIppSslSetting
            End Get
            Set(ByVal value As String)
                myIppSslSetting = value
            End Set
        End Property

        ''' <summary>
        ''' CIpp
        ''' </summary>
        Public Sub New()
        End Sub


        ''' <summary>
        ''' オブジェクトの複製を作成する
        ''' </summary>
        ''' <returns>複製されたオブジェクト</returns>
        Public Function Copy() As CIpp

            ' The new instance starts from the field defaults, and every one of the nine members
            ' is overwritten below, so no default survives into the copy.
            Dim objNew As New CIpp

            With objNew
                ' Strings are assigned directly, which is enough because .NET strings are
                ' immutable.
                .Enable = Me.Enable
                .PrinterName = Me.PrinterName
                .Location = Me.Location
                .Info = Me.Info
                .AcceptingJob = Me.AcceptingJob
                ' The authentication object and both lists come from their own Copy methods; if
                ' any of them is Nothing, this line or the next ones throw NullReferenceException.
                .IppAuthentication = Me.IppAuthentication.Copy
                .PrinterUriList = Me.PrinterUriList.Copy
                .OperationList = Me.OperationList.Copy
                .IppSslSetting = Me.IppSslSetting
            End With

            Return objNew

        End Function

        ''' <summary>
        ''' このオブジェクトと比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:一致 False:不一致</returns>
        Public Function Equals(ByVal objInfo As CIpp) As Boolean

            ' objInfo must not be Nothing, and neither may any of this instance's members, since
            ' Equals is called on each of them. String comparison is ordinal and case-sensitive,
            ' so "True" and "true" differ here even though CBool reads both as True.
            With objInfo

                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.PrinterName.Equals(.PrinterName) Then
                    Return False
                End If
                If Not Me.Location.Equals(.Location) Then
                    Return False
                End If
                If Not Me.Info.Equals(.Info) Then
                    Return False
                End If
                If Not Me.AcceptingJob.Equals(.AcceptingJob) Then
                    Return False
                End If
                If Not Me.IppAuthentication.Equals(.IppAuthentication) Then
                    Return False
                End If
                If Not Me.PrinterUriList.Equals(.PrinterUriList) Then
                    Return False
                End If
                If Not Me.OperationList.Equals(.OperationList) Then
                    Return False
                End If
                If Not Me.IppSslSetting.Equals(.IppSslSetting) Then
                    Return False
                End If
            End With

            ' Reached only when all nine members matched.
            Return True

        End Function

        ''' <summary>
        ''' Boolean型
        ''' </summary>
        <XmlIgnore()>
        Public Property IsEnable() As Boolean
            Get
                ' CBool on text accepts "True" or "False" in any letter case and numeric text ("0"
                ' gives False, "1" gives True). Empty text, Nothing or any other text throws
                ' InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean gives "True" or "False", the same form as the field default,
                ' so a value written here reads back through CBool without error.
                myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean型
        ''' </summary>
        <XmlIgnore()>
        Public Property IsAcceptingJob() As Boolean
            Get
                ' Same CBool rules as IsEnable; AcceptingJob starts as "False", so a new instance
                ' reads False.
                Return CBool(myAcceptingJob)
            End Get
            Set(ByVal value As Boolean)
                myAcceptingJob = CStr(value)
            End Set
        End Property

    End Class

End Namespace
