' Holds one DNS server entry as three strings, an index, a priority and an IP address, each
' starting empty. Copy produces a separate instance with the same values. Equals compares all
' three in turn and returns False at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>DNS設定</summary>
    ''' <remarks></remarks>
    Public Class CDnsServer
        ''' <summary>
        ''' Fields stay strings, so numeric text such as a priority is never parsed or range-checked
        ''' here.
        ''' </summary>
        Dim myIndex As String = ""          'Index        
        Dim myPriority As String = ""          'Priority
        Dim myIpAddress As String = ""          'IpAddress

        '*** メンバープロパティ ***
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        Public Property Priority() As String
            Get
                Return myPriority
            End Get
            Set(ByVal value As String)
                myPriority = value
            End Set
        End Property

        Public Property IpAddress() As String
            Get
                Return myIpAddress
            End Get
            Set(ByVal value As String)
                myIpAddress = value
            End Set
        End Property


        '*** メソッド ***
        ''' <summary>オブジェクトの複製</summary>
        ''' <returns>複製オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDnsServer
            ' The class has no constructor of its own, so the copy starts from the field defaults
            ' before the three values are assigned.
            Dim objInfo As New CDnsServer
            With objInfo
                .Index = Me.Index
                .Priority = Me.Priority
                .IpAddress = Me.IpAddress
            End With

            Return objInfo
        End Function

        ''' <summary>オブジェクトが等しいか比べる</summary>
        ''' <param name="objInfo">比較する相手のオブジェクト</param>
        ''' <returns>True=等しい False=異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDnsServer) As Boolean
            With objInfo
                ' String.Equals compares text ordinally, so priorities "1" and "01" count as
                ' different even though they name the same number; objInfo must not be Nothing.
                If Me.Index.Equals(.Index) = False Then
                    Return False
                End If
                If Me.Priority.Equals(.Priority) = False Then
                    Return False
                End If
                If Me.IpAddress.Equals(.IpAddress) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

End Namespace
