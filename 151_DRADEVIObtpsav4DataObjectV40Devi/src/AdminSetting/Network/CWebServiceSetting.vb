' Groups three nested service settings (web, print and scan) into one XML-serializable
' WebServiceSetting node. No XmlElement attributes are given, so element names follow the property
' names. The constructor creates all three children, so none starts as Nothing. Copy builds a deep
' copy by calling each child's Copy, and Equals is true only when all three children report
' equality in turn.
Option Explicit On
Option Strict On

Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>WebServiceの情報を格納する</summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="WebServiceSetting")> _
    Public Class CWebServiceSetting

#Region "Member"
        ''' <summary>WebService設定</summary>
        Private myWebService As Parameter.CWebService
        ''' <summary>PrintService設定</summary>
        Private myPrintService As Parameter.CPrintService
        ''' <summary>ScanService設定</summary>
        Private myScanService As Parameter.CScanService
#End Region

#Region "Property"
        ''' <summary>WebService設定</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property WebService() As Parameter.CWebService
            Get
                Return myWebService
            End Get
            Set(ByVal value As Parameter.CWebService)
                myWebService = value
            End Set
        End Property

        ''' <summary>PrintService設定</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrintService() As Parameter.CPrintService
            Get
                Return myPrintService
            End Get
            Set(ByVal value As Parameter.CPrintService)
                myPrintService = value
            End Set
        End Property

        ''' <summary>ScanService設定</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ScanService() As Parameter.CScanService
            Get
                Return myScanService
            End Get
            Set(ByVal value As Parameter.CScanService)
                myScanService = value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Creating each child up front lets Copy and Equals call members on them without null
            ' checks; if a caller later assigns Nothing to one of these properties, both methods
            ' raise NullReferenceException.
            Me.myWebService = New Parameter.CWebService
            Me.myPrintService = New Parameter.CPrintService
            Me.myScanService = New Parameter.CScanService
        End Sub

#End Region

#Region "Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWebServiceSetting
            ' The children created by New are discarded straight away; each property is replaced
            ' by a fresh copy that the matching child class produces.
            Dim objNew As New CWebServiceSetting

            With objNew
                .WebService = Me.WebService.Copy()
                .PrintService = Me.PrintService.Copy()
                .ScanService = Me.ScanService.Copy()
            End With

            Return objNew
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CWebServiceSetting) As Boolean
            ' Checks run in the order WebService, PrintService, ScanService and return on the
            ' first mismatch. objInfo must not be Nothing, and each pair's equality is decided by
            ' the child class's own Equals.
            With objInfo
                If (Not (Me.WebService.Equals(.WebService))) Then
                    Return False
                End If
                If (Not (Me.PrintService.Equals(.PrintService))) Then
                    Return False
                End If
                If (Not (Me.ScanService.Equals(.ScanService))) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region
    End Class

End Namespace
