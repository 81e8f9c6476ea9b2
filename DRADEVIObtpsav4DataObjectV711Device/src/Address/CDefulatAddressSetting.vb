' Groups the default scan job, fax job and send job for addresses. Each of these child objects is
' created at construction, so a new instance starts with no Nothing children. Copy builds a new
' setting from each child's own Copy, and Equals asks each child in turn to compare itself with
' the matching child of the argument.
Imports DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.Parameter
Namespace Address
    ''' <summary>
    ''' デフォルト宛先設定クラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV711.Device.Address")> _
    Public Class CDefulatAddressSetting

        ''' <summary>
        ''' デフォルトのスキャンジョブを返します.
        ''' </summary>
        ''' <value><c>Value</c>: CProgramKey型の値</value>
        ''' <returns>CProgramKey型のインスタンス</returns>
        Public Property DefaultScanJob() As CProgramKey
            Get
                Return myDefaultScanJob
            End Get
            Set(ByVal Value As CProgramKey)
                myDefaultScanJob = Value
            End Set
        End Property

        ''' <summary>
        ''' Created here so callers can read DefaultScanJob on a fresh instance without a Nothing
        ''' check; the setter, however, stores whatever value it is given.
        ''' </summary>
        Private myDefaultScanJob As New CProgramKey

        ''' <summary>
        ''' デフォルトのファックスジョブを返します.
        ''' </summary>
        ''' <value><c>Value</c>: CProgramKey型の値</value>
        ''' <returns>CProgramKey型のインスタンス</returns>
        Public Property DefaultFaxJob() As CProgramKey
            Get
                Return myDefaultFaxJob
            End Get
            Set(ByVal Value As CProgramKey)
                myDefaultFaxJob = Value
            End Set
        End Property

        Private myDefaultFaxJob As New CProgramKey


        ''' <summary>
        ''' デフォルトの送信ジョブを返します.
        ''' </summary>
        ''' <value><c>Value</c>: CSendJobInf型の値</value>
        ''' <returns>CsendJobInf型のインスタンス</returns>
        Public Property DefaultSendJob() As CSendJobInf
            Get
                Return myDefaultSendJob
            End Get
            Set(ByVal Value As CSendJobInf)
                myDefaultSendJob = Value
            End Set
        End Property
        Private myDefaultSendJob As New CSendJobInf

        ''' <summary>
        ''' 複製します.
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        Public Function Copy() As CDefulatAddressSetting
            Dim target As New CDefulatAddressSetting
            With target
                ' Replaces the new instance's default children with each child's own Copy result,
                ' so all three children of this instance must be non-Nothing.
                .DefaultScanJob = Me.DefaultScanJob.Copy
                .DefaultFaxJob = Me.DefaultFaxJob.Copy
                .DefaultSendJob = Me.DefaultSendJob.Copy
            End With
            Return target
        End Function

        ''' <summary>
        ''' 比較します.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean
            With objInfo
                ' Checks the scan, fax and send jobs in that order and returns False at the first
                ' child that differs; objInfo must not be Nothing.
                If Me.DefaultScanJob.Equals(.DefaultScanJob) = False Then
                    Return False
                ElseIf Me.DefaultFaxJob.Equals(.DefaultFaxJob) = False Then
                    Return False
                ElseIf Me.DefaultSendJob.Equals(.DefaultSendJob) = False Then
                    Return False
                Else
                    Return True
                End If
            End With
        End Function

    End Class
End Namespace
