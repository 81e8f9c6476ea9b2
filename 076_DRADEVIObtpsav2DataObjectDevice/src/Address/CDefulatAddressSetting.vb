' Pairs a default scan job with a default fax job, each held as a CProgramKey. The constructor
' creates both, Copy takes each through CProgramKey.Copy, and Equals compares scan first and then
' fax.
Imports System.Xml.Serialization

Namespace Address
    ''' <summary>
    ''' [C_C_62]デフォルト宛先設定(スキャン・ファックス)データオブジェクト定義
    ''' </summary>
    <XmlType(Namespace:="DataObject.Device.Address")>
    Public Class CDefulatAddressSetting

        ''' <summary>
        ''' Created in the constructor, so Copy and Equals can call methods on both without a
        ''' Nothing check unless a caller later assigns Nothing.
        ''' </summary>
        Private myDefaultScanJob As CProgramKey
        Private myDefaultFaxJob As CProgramKey

        ''' <summary>
        ''' デフォルトスキャンジョブ
        ''' </summary>
        Public Property DefaultScanJob() As CProgramKey
            Get
                Return myDefaultScanJob
            End Get
            Set
                myDefaultScanJob = Value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトファックスジョブ
        ''' </summary>
        Public Property DefaultFaxJob() As CProgramKey
            Get
                Return myDefaultFaxJob
            End Get
            Set
                myDefaultFaxJob = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            myDefaultScanJob = New CProgramKey
            myDefaultFaxJob = New CProgramKey
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CDefulatAddressSetting
            ' Duplicates each job through its own Copy rather than sharing the source's
            ' CProgramKey instances.
            Dim Target As New CDefulatAddressSetting
            With Target
                .DefaultScanJob = Me.DefaultScanJob.Copy
                .DefaultFaxJob = Me.DefaultFaxJob.Copy
            End With
            Return Target
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean
            ' Delegates to CProgramKey.Equals for each job and stops at the first difference; the
            ' argument must be non-Nothing.
            Dim Target As CDefulatAddressSetting
            Target = CType(objInfo, CDefulatAddressSetting)
            With Target
                If DefaultScanJob.Equals(.DefaultScanJob) = False Then Return False
                If DefaultFaxJob.Equals(.DefaultFaxJob) = False Then Return False
            End With
            Target = Nothing
            Return True
        End Function

    End Class
End Namespace
