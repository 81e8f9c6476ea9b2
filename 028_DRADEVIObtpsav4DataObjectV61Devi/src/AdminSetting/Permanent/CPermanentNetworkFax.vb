' Groups the network fax report object and the other network fax settings object of the permanent
' settings, and copies or compares them by passing each object to its own Copy or Equals.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>Permanentネットワークファクスデータ</summary>
    ''' <remarks>インスタンスを生成する</remarks>
    Public Class CPermanentNetworkFax

        ''' <summary>PC用プロトコル設定</summary>
        ''' <value>PC用プロトコル設定を設定します。</value>
        ''' <returns>PC用プロトコル設定を返します。</returns>
        Public Property NetworkFaxReport() As CNetworkFaxReport
            Get
                Return myNetworkFaxReport
            End Get
            Set(ByVal Value As CNetworkFaxReport)
                myNetworkFaxReport = Value
            End Set
        End Property
        ''' <summary>
        ''' Both nested objects are created at construction, so Copy and Equals can use them without
        ''' a null check.
        ''' </summary>
        Private myNetworkFaxReport As New CNetworkFaxReport

        ''' <summary>その他の設定</summary>
        ''' <value>その他の設定を設定します。</value>
        ''' <returns>その他の設定を返します。</returns>
        Public Property NetworkFaxSetting() As CNetworkFaxSetting
            Get
                Return myNetworkFaxSetting
            End Get
            Set(ByVal Value As CNetworkFaxSetting)
                myNetworkFaxSetting = Value
            End Set
        End Property
        Private myNetworkFaxSetting As New CNetworkFaxSetting

#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        Sub New()
        End Sub
#End Region

#Region "機能"
        ''' <summary>コピー</summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks>他のインスタンスと同じ値を持つ、新しいインスタンスを生成します</remarks>
        Public Function Copy() As CPermanentNetworkFax
            ' Each nested object is duplicated through its own Copy and replaces the default the
            ' initializer created.
            Dim instance As New CPermanentNetworkFax
            With instance
                .NetworkFaxReport = Me.NetworkFaxReport.Copy
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy
            End With
            Return instance
        End Function

        ''' <summary>等値比較</summary>
        ''' <param name="objInfo">比較対象インスタンス</param>
        ''' <returns>等値判定結果</returns>
        ''' <remarks>全てのプロパティが等値である場合にTrueを返します。</remarks>
        Public Overloads Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean
            ' objInfo must not be Nothing. Both nested objects must report equal, and the report
            ' object is checked first.
            With objInfo
                If Not Me.NetworkFaxReport.Equals(.NetworkFaxReport) Then
                    Return False
                End If

                If Not Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) Then
                    Return False
                End If
            End With
            Return True
        End Function


#End Region
    End Class
End Namespace
