' Holds the reusable time of the directory ticket setting as a single string that defaults to "60"
' and is written to XML as type ActiveDirectoryTicket, with Copy and Equals covering that one
' value.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' Active Directive Tickets情報を管理するクラス
    ''' </summary>
    ''' <remarks>PowerSAM V3.0 ADD 2014/12/25</remarks>
    <Xml.Serialization.XmlType(TypeName:="ActiveDirectoryTicket")>
    Public Class CActiveDirectoryTicket


        'RootInfo
        ''' <summary>再利用可能時間</summary>
        Private myReusableTime As String = "60"
        '''<comment>
        '''再利用可能時間を設定または取得します
        '''再利用可能時間です
        '''</comment>
        Public Property ReusableTime() As String
            Get
                Return Me.myReusableTime
            End Get
            Set(ByVal value As String)
                ' The value is kept as text; nothing here parses it or checks its range.
                Me.myReusableTime = value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトのコンストラクタ
        ''' </summary>
        ''' <remarks>PowerSAM V3.0 ADD 2014/12/25</remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' クラスのコピーを作成
        ''' </summary>
        ''' <returns>コピーしたデータオブジェクト</returns>
        ''' <remarks>PowerSAM V3.0 ADD 2014/12/25</remarks>
        Public Function Copy() As CActiveDirectoryTicket
            ' Only the one string needs carrying over, and strings are immutable, so the copy is
            ' independent.
            Dim objRtn As New CActiveDirectoryTicket

            With objRtn
                .ReusableTime = Me.ReusableTime
            End With

            Return objRtn
        End Function
        ''' <summary>
        ''' Ordinal, case-sensitive comparison of ReusableTime, so "60" and " 60" differ; objInfo
        ''' must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CActiveDirectoryTicket) _
                                    As Boolean
            With objInfo
                If Me.ReusableTime.Equals(.ReusableTime) = False Then
                    Return False
                End If

            End With
            Return True
        End Function
    End Class
End Namespace
