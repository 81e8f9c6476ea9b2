' Pairs a network fax report setting with a network fax setting, both created in the constructor.
' Copy replaces each with its own Copy, and Equals compares the report first and then the setting,
' stopping at the first mismatch.
Option Explicit On
Option Strict On


Namespace AdminSetting.Permanent
    ''' <summary>ネットワークFAX設定クラス</summary>
    Public Class CNetworkFaxPermanentInf
#Region "Members"
        ''' <summary>ネットワークFAXレポート設定</summary>
        Private myReport As Parameter.CNetworkFaxReport
        ''' <summary>NetworkFax設定</summary>
        Private myNetworkFaxSetting As Parameter.CNetworkFaxSetting
#End Region

#Region "Property"
        ''' <summary>ネットワークFAXレポート設定</summary>
        Public Property Report() As Parameter.CNetworkFaxReport
            Get
                Return myReport
            End Get
            Set(ByVal value As Parameter.CNetworkFaxReport)
                myReport = value
            End Set
        End Property

        ''' <summary>NetworkFax設定</summary>
        Public Property NetworkFaxSetting() As Parameter.CNetworkFaxSetting
            Get
                Return myNetworkFaxSetting
            End Get
            Set(ByVal value As Parameter.CNetworkFaxSetting)
                myNetworkFaxSetting = value
            End Set
        End Property
#End Region

#Region "Methods"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' Both members start non-null. Copy and Equals dereference them and throw
            ' NullReferenceException if either is later set to Nothing.
            MyClass.Report = New Parameter.CNetworkFaxReport
            MyClass.NetworkFaxSetting = New Parameter.CNetworkFaxSetting
        End Sub

        ''' <summary>コピー作成処理</summary>
        ''' <returns>CNetworkFaxPermanentInf</returns>
        Public Function Copy() As CNetworkFaxPermanentInf
            ' The constructor's default members are created here and then overwritten by the
            ' copies below.
            Dim result As New CNetworkFaxPermanentInf
            With result
                .Report = MyClass.Report.Copy
                .NetworkFaxSetting = MyClass.NetworkFaxSetting.Copy
            End With
            Return result
        End Function

        ''' <summary>比較処理</summary>
        ''' <param name="objInfo">比較対象クラス</param>
        ''' <returns>True:一致、False:不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean
            With objInfo
                ' The report is checked first; a mismatch there returns False without comparing
                ' NetworkFaxSetting. objInfo must not be Nothing.
                If MyClass.Report.Equals(.Report) = False Then
                    Return False
                End If
                If MyClass.NetworkFaxSetting.Equals(.NetworkFaxSetting) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
