' Holds an FTP client's proxy server address and port number as plain strings under the XML type
' name "Proxy", where Copy builds a field-by-field duplicate and Equals compares both fields.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <System.Xml.Serialization.XmlTypeAttribute("Proxy")> _
    Public Class CFtpClientProxy

        ''' <summary>
        ''' Both fields start as empty strings, so Equals can call String.Equals on them without a
        ''' null check; this holds until a setter assigns Nothing.
        ''' </summary>
        Dim myServerAddress As String = ""
        Dim myPortNo As String = ""

        '*** メンバープロパティ ***
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property

        ''' <summary>
        ''' The port is kept as text, so no numeric or range check happens here.
        ''' </summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        '*** メソッド ***
        ''' <summary>オブジェクトの複製</summary>
        ''' <returns>複製オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFtpClientProxy
            Dim objInfo As New CFtpClientProxy
            With objInfo
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
            End With

            Return objInfo
        End Function

        ''' <summary>オブジェクトが等しいか比べる</summary>
        ''' <param name="objInfo">比較する相手のオブジェクト</param>
        ''' <returns>True=等しい False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFtpClientProxy) As Boolean
            ' Overloads adds this typed Equals beside Object.Equals(Object) rather than overriding
            ' it. objInfo must not be Nothing, because the With block dereferences it. Matching is
            ' ordinal and case-sensitive, so "Proxy.local" and "proxy.local" count as different.
            With objInfo
                If Me.ServerAddress.Equals(.ServerAddress) = False Then
                    Return False
                End If
                If Me.PortNo.Equals(.PortNo) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

End Namespace
