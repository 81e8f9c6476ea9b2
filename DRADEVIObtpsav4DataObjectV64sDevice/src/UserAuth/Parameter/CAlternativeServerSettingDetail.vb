Imports System
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' Serialized under the XML type name "Detail".
    ''' </summary>
    <XmlType(TypeName:="Detail")>
    Public Class CAlternativeServerSettingDetail
        Private myServerReconnect As String
        Private myIntervalTime As String
        Private myAlternativeServerSelect As String

        Public Const ServerReconnect_NonInterval As String = "NonInterval"
        Public Const ServerReconnect_Interval As String = "Interval"


        Public Property ServerReconnect() As String
            Get
                Return Me.myServerReconnect
            End Get
            Set(ByVal Value As String)
                Me.myServerReconnect = Value
            End Set
        End Property

        Public Property IntervalTime() As String
            Get
                Return Me.myIntervalTime
            End Get
            Set(ByVal Value As String)
                Me.myIntervalTime = Value
            End Set
        End Property

        Public Property AlternativeServerSelect() As String
            Get
                Return Me.myAlternativeServerSelect
            End Get
            Set(ByVal Value As String)
                Me.myAlternativeServerSelect = Value
            End Set
        End Property

        Public Sub New()
            ' Starts as NonInterval, so IsServerReconnect is False on a fresh instance.
            Me.myServerReconnect = ServerReconnect_NonInterval
            Me.myIntervalTime = "30"
            Me.myAlternativeServerSelect = "-1"
        End Sub

        Public Function Copy() As CAlternativeServerSettingDetail
            Dim objNewInstance As New CAlternativeServerSettingDetail()
            With objNewInstance
                .ServerReconnect = Me.ServerReconnect
                .IntervalTime = Me.IntervalTime
                .AlternativeServerSelect = Me.AlternativeServerSelect
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' objInfo and all three fields must not be Nothing. Values compare as exact text, so "30"
        ''' and "030" differ.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAlternativeServerSettingDetail) As Boolean
            With objInfo
                If Me.ServerReconnect.Equals(.ServerReconnect) = False Then
                    Return False
                End If
                If Me.IntervalTime.Equals(.IntervalTime) = False Then
                    Return False
                End If
                If Me.AlternativeServerSelect.Equals(.AlternativeServerSelect) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Not serialized. True only for "Interval" in any letter case. Nothing, empty,
        ''' "NonInterval" or other text give False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsServerReconnect() As Boolean
            Get
                If Me.myServerReconnect IsNot Nothing AndAlso Me.myServerReconnect.Length > 0 AndAlso _
                        Me.myServerReconnect.ToUpper().Equals(ServerReconnect_Interval.ToUpper()) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes the canonical constant, replacing any differently cased text read
                ' earlier.
                If value Then
                    myServerReconnect = ServerReconnect_Interval
                Else
                    myServerReconnect = ServerReconnect_NonInterval
                End If
            End Set
        End Property
    End Class
End Namespace
