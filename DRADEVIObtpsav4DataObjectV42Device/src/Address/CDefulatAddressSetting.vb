' Groups the default job templates for new address entries: one program key for scan jobs, one for
' fax jobs and one send-job record. Each is created at construction, so the properties are not
' Nothing unless a caller assigns Nothing. Copy and Equals delegate to the same methods on each of
' the three members, so a copy is as deep as those members' own Copy methods make it.
Imports System
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter

Namespace Address
<XmlType(Namespace:="DataObjectV42.Device.Address")> _
Public Class CDefulatAddressSetting
#Region "インスタンス変数"
    ''' <summary>
    ''' Created eagerly so that Copy and Equals can call members on all three fields without a null
    ''' check.
    ''' </summary>
    Private myDefaultScanJob As CProgramKey = New CProgramKey() ' スキャン情報初期値
    Private myDefaultFaxJob As CProgramKey = New CProgramKey() ' FAX情報初期値
    Private myDefaultSendJob As CSendJobInf = New CSendJobInf() ' 宛先情報初期値
#End Region

#Region "プロパティ"
    Public Property DefaultScanJob() As CProgramKey
        Get
            Return myDefaultScanJob
        End Get
        Set(ByVal Value As CProgramKey)
            myDefaultScanJob = Value
        End Set
    End Property
    Public Property DefaultFaxJob() As CProgramKey
        Get
            Return myDefaultFaxJob
        End Get
        Set(ByVal Value As CProgramKey)
            myDefaultFaxJob = Value
        End Set
    End Property
    Public Property DefaultSendJob() As CSendJobInf
        Get
            Return myDefaultSendJob
        End Get
        Set(ByVal Value As CSendJobInf)
            myDefaultSendJob = Value
        End Set
    End Property
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
    End Sub
#End Region

#Region "Copy"
    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns>コピー品</returns>
    Public Function Copy() As CDefulatAddressSetting
        Dim objNew As New CDefulatAddressSetting()
        With objNew
            ' Each member is copied through its own Copy, so the new object shares no member
            ' instance with this one.
            .DefaultScanJob = Me.DefaultScanJob.Copy()
            .DefaultFaxJob = Me.DefaultFaxJob.Copy()
            .DefaultSendJob = Me.DefaultSendJob.Copy()
        End With
        Return objNew
    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' equals
    ''' </summary>
    ''' <param name="objInfo">対象オブジェクト</param>
    ''' <returns>rc  True=内容一致、False=不一致</returns>
    Public Overloads Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean
        With objInfo
            ' Stops at the first member that differs; objInfo must not be Nothing, and neither may
            ' this object's three members, because Equals is called on them.
            If Not Me.DefaultScanJob.Equals(.DefaultScanJob) Then Return False
            If Not Me.DefaultFaxJob.Equals(.DefaultFaxJob) Then Return False
            If Not Me.DefaultSendJob.Equals(.DefaultSendJob) Then Return False
        End With
        Return True
    End Function
#End Region
End Class
End Namespace
