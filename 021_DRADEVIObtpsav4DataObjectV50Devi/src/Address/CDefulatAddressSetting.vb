' Groups three default job settings into one object that can be duplicated and compared: a scan
' CProgramKey, a fax CProgramKey and a Parameter.CSendJobInf. The constructor creates all three,
' so Copy and Equals call through them without null checks. Copy builds a fresh instance and
' replaces each member with that member's own Copy. Equals delegates to each member's Equals in
' turn.
Namespace Address

    ''' <summary>
    ''' その他設定情報

    ''' </summary>
    ''' <remarks>

    ''' </remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV50.Device.Address")> _
    Public Class CDefulatAddressSetting

        Private myDefaultScanJob As CProgramKey

        Private myDefaultFaxJob As CProgramKey

        Private myDefaultSendJob As Parameter.CSendJobInf

        ''' <summary>
        ''' 初期表示画面セットプログラムキー

        ''' </summary>
        Public Property DefaultScanJob() As CProgramKey
            Get
                Return Me.myDefaultScanJob
            End Get
            Set(ByVal Value As CProgramKey)
                Me.myDefaultScanJob = Value
            End Set
        End Property

        ''' <summary>
        ''' 初期表示画面セットプログラムキー

        ''' </summary>
        Public Property DefaultFaxJob() As CProgramKey
            Get
                Return Me.myDefaultFaxJob
            End Get
            Set(ByVal Value As CProgramKey)
                Me.myDefaultFaxJob = Value
            End Set
        End Property

        ''' <summary>
        ''' お気に入り送信セットプログラムキー

        ''' </summary>
        Public Property DefaultSendJob() As Parameter.CSendJobInf
            Get
                Return Me.myDefaultSendJob
            End Get
            Set(ByVal Value As Parameter.CSendJobInf)
                Me.myDefaultSendJob = Value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ

        ''' </summary>
        ''' <remarks>

        ''' </remarks>
        Public Sub New()
            ' Each member starts as a new default object. If a setter later stores Nothing, Copy
            ' and Equals throw.
            myDefaultScanJob = New CProgramKey
            myDefaultFaxJob = New CProgramKey
            myDefaultSendJob = New Parameter.CSendJobInf
        End Sub

        ''' <summary>
        ''' 複製メソッド

        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDefulatAddressSetting

            Dim objResult As New CDefulatAddressSetting()

            With objResult
                ' The defaults made by the new instance's constructor are overwritten here with
                ' copies of this instance's members.
                .DefaultScanJob = Me.DefaultScanJob.Copy()
                .DefaultFaxJob = Me.DefaultFaxJob.Copy()
                .DefaultSendJob = Me.DefaultSendJob.Copy()
            End With

            Return objResult

        End Function

        ''' <summary>
        ''' 同一性比較メソッド

        ''' </summary>
        ''' <param name="objInfo">比較対象

        ''' </param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function [Equals](ByVal objInfo As CDefulatAddressSetting) As Boolean

            With objInfo

                ' Returns False at the first member whose Equals reports a difference. A Nothing
                ' objInfo throws NullReferenceException.
                If Me.DefaultScanJob.Equals(.DefaultScanJob) = False Then Return False
                If Me.DefaultFaxJob.Equals(.DefaultFaxJob) = False Then Return False
                If Me.DefaultSendJob.Equals(.DefaultSendJob) = False Then Return False

            End With

            Return True

        End Function

    End Class

End Namespace
