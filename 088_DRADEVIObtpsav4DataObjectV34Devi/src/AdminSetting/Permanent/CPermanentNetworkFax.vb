' Holds the network fax report and network fax setting parameter objects as one unit, so they can
' be serialized, copied and compared together. Both fields start as new instances, so the getters
' return objects until a caller assigns Nothing through a setter. Copy builds a new holder from
' each part's own Copy, and Equals checks the report first and then the setting.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' FAXデータアクセスクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CPermanentNetworkFax

#Region "Members"
        Private myNetworkFaxReport As New Parameter.CNetworkFaxReport
        Private myNetworkFaxSetting As New Parameter.CNetworkFaxSetting
#End Region

#Region "Propaties"
        Public Property NetworkFaxReport() As Parameter.CNetworkFaxReport
            Get
                Return myNetworkFaxReport
            End Get
            Set(ByVal value As Parameter.CNetworkFaxReport)
                myNetworkFaxReport = value
            End Set
        End Property
        Public Property NetworkFaxSetting() As Parameter.CNetworkFaxSetting
            Get
                Return myNetworkFaxSetting
            End Get
            Set(ByVal value As Parameter.CNetworkFaxSetting)
                myNetworkFaxSetting = value
            End Set
        End Property
#End Region

#Region "Public Method"
        ''' <summary>
        ''' オブジェクトの内容をコピーする
        ''' </summary>
        ''' <returns>コピーされた値をかえす</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPermanentNetworkFax
            ' New first creates default parts, and the With block then replaces them with each
            ' part's Copy result; a part set to Nothing on this object makes the call throw
            ' NullReferenceException.
            Dim objCopy As New CPermanentNetworkFax
            With objCopy
                .NetworkFaxReport = NetworkFaxReport.Copy
                .NetworkFaxSetting = NetworkFaxSetting.Copy
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>比較した結果を返す</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean
            ' objInfo must not be Nothing; a report mismatch returns False without comparing the
            ' setting.
            With objInfo
                If Me.NetworkFaxReport.Equals(.NetworkFaxReport) = False Then Return False
                If Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) = False Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
