' Groups the default scan job, the default fax job and the default send job into one
' XML-serializable object. Copy and Equals do no comparing of their own: each hands the work to
' the matching method of every child, so their results depend entirely on CProgramKey and
' CSendJobInf.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine

Namespace Address

#Region " CDefulatAddressSetting(データ1件単位のクラス) "

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.Address")> _
Public Class CDefulatAddressSetting

#Region " データ1件単位のクラス "

    ''' <summary>
    ''' Each child is created with New when the object is built, so a fresh instance never holds
    ''' Nothing; Copy and Equals call methods on every child and depend on that staying true after
    ''' any setter call.
    ''' </summary>
    Private myDefaultScanJob As New CProgramKey
    Public Property DefaultScanJob() As CProgramKey
        Get
            Return myDefaultScanJob
        End Get
        Set(ByVal value As CProgramKey)
            myDefaultScanJob = value
        End Set
    End Property

    Private myDefaultFaxJob As New CProgramKey
    Public Property DefaultFaxJob() As CProgramKey
        Get
            Return myDefaultFaxJob
        End Get
        Set(ByVal value As CProgramKey)
            myDefaultFaxJob = value
        End Set
    End Property

    Private myDefaultSendJob As New CSendJobInf
    Public Property DefaultSendJob() As CSendJobInf
        Get
            Return myDefaultSendJob
        End Get
        Set(ByVal value As CSendJobInf)
            myDefaultSendJob = value
        End Set
    End Property

#End Region

#Region " クラス基本メソッド "

    Public Function Copy() As CDefulatAddressSetting

        Dim oInstance As New CDefulatAddressSetting
        With oInstance

            ' Each property receives whatever the child's own Copy returns, in the order scan,
            ' fax, send.
            .DefaultScanJob = Me.DefaultScanJob.Copy()
            .DefaultFaxJob = Me.DefaultFaxJob.Copy()
            .DefaultSendJob = Me.DefaultSendJob.Copy()

        End With
        Return oInstance

    End Function


    ''' <summary>
    ''' Checks scan, then fax, then send, and returns False as soon as one child reports a
    ''' difference; objInfo must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean
        With objInfo
            If Not Me.DefaultScanJob.Equals(.DefaultScanJob) Then Return False
            If Not Me.DefaultFaxJob.Equals(.DefaultFaxJob) Then Return False
            If Not Me.DefaultSendJob.Equals(.DefaultSendJob) Then Return False

        End With
        Return True
    End Function

#End Region

#Region " 付加的な公開プロパティ "
#End Region

#Region " 状態諸問合せメソッド "
#End Region

#Region " 公開メソッド "
#End Region


End Class

#End Region

End Namespace
