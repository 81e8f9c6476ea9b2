' Groups the default job settings used for addresses: a scan program key, a fax program key and a
' send-job record, each created new with the object. Copy and Equals handle the three parts in the
' same order and hand each to that part's own Copy or Equals. The result of either method
' therefore depends on how those part types copy and compare.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.Parameter

Namespace Address
    ''' <summary>
    ''' クラス：アドレス設定情報
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV69.Device.Address")> _
    Public Class CDefulatAddressSetting
#Region "メンバー"

#End Region

#Region "プロパティ"

        Private myDefaultScanJob As New CProgramKey
        ''' <summary>スキャンプログラム情報</summary>
        ''' <remarks></remarks>
        Public Property DefaultScanJob() As CProgramKey
            Get
                Return myDefaultScanJob
            End Get
            Set(ByVal value As CProgramKey)
                myDefaultScanJob = value
            End Set
        End Property

        Private myDefaultFaxJob As New CProgramKey
        ''' <summary>ファックスプログラム情報</summary>
        ''' <remarks></remarks>
        Public Property DefaultFaxJob() As CProgramKey
            Get
                Return myDefaultFaxJob
            End Get
            Set(ByVal value As CProgramKey)
                myDefaultFaxJob = value
            End Set
        End Property

        Private myDefaultSendJob As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.Parameter.CSendJobInf
        ''' <summary>セジョインＡＰサポートファイル送信 プログラム情報</summary>
        ''' <remarks></remarks>
        Public Property DefaultSendJob() As DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.Parameter.CSendJobInf
            Get
                Return myDefaultSendJob
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.Parameter.CSendJobInf)
                myDefaultSendJob = value
            End Set
        End Property
#End Region

#Region "関数"

        ''' <summary>
        ''' 自身の複製を生成します。
        ''' </summary>
        ''' <returns>複製されたクラス、失敗した場合はNothingを返します</returns>
        Public Function Copy() As CDefulatAddressSetting
            ' Each part is duplicated through its own Copy, so the new setting does not share
            ' these objects with this one. None of the three may have been set to Nothing.
            Dim wkClass As New CDefulatAddressSetting
            With wkClass
                .DefaultScanJob = DefaultScanJob.Copy()
                .DefaultFaxJob = DefaultFaxJob.Copy()
                .DefaultSendJob = DefaultSendJob.Copy()
            End With
            Return wkClass
        End Function

        ''' <summary>
        ''' The first mismatching part ends the check, and objInfo must not be Nothing. Each part of
        ''' the argument is passed into the matching part comparison of this object.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDefulatAddressSetting) As Boolean
            '----------------------------------------------------------------------
            ' 内部データを比較
            '----------------------------------------------------------------------
            With objInfo
                If (Me.DefaultScanJob.Equals(.DefaultScanJob) = False) Then Return False
                If (Me.DefaultFaxJob.Equals(.DefaultFaxJob) = False) Then Return False
                If (Me.DefaultSendJob.Equals(.DefaultSendJob) = False) Then Return False
            End With

            Return True
        End Function

#End Region
    End Class
End Namespace
