' Stores the reconnect settings for an alternative authentication server as strings that XML
' serialization can write: the reconnect mode, the interval and a nested
' CPrintEasyAuthAlternativeServerSetting. All three get non-Nothing defaults in the constructor,
' which Copy and Equals depend on. Copy duplicates the nested setting through its Copy method, and
' Equals delegates to that setting's Equals. IsServerReconnect is an XmlIgnore Boolean over the
' mode string, so only the string is serialized.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <XmlType(TypeName:="PrintEasyAlternativeServerSettingDetail")> _
    Public Class CPrintEasyAlternativeServerSettingDetail
#Region "Field(Constant)"

        ''' <summary>
        ''' Canonical mode values; IsServerReconnect reads Interval, ignoring case, as True and
        ''' writes back one of these two.
        ''' </summary>
        Public Const ServerReconnect_NonInterval As String = "NonInterval"
        Public Const ServerReconnect_Interval As String = "Interval"

#End Region

#Region "Fields"

        Private myServerReconnect As String
        Private myIntervalTime As String
        Private myServerSetting As CPrintEasyAuthAlternativeServerSetting

#End Region

#Region "Constructor"

        Public Sub New()
            myServerReconnect = ServerReconnect_NonInterval
            ' Interval default as text; nothing here parses it, and Equals compares it character
            ' for character.
            myIntervalTime = "30"
            myServerSetting = New CPrintEasyAuthAlternativeServerSetting
        End Sub

#End Region

#Region "Properties"

#Region "Serialize Property"

        Public Property ServerReconnect() As String
            Get
                Return myServerReconnect
            End Get
            Set(ByVal value As String)
                myServerReconnect = value
            End Set
        End Property
        Public Property IntervalTime() As String
            Get
                Return myIntervalTime
            End Get
            Set(ByVal value As String)
                myIntervalTime = value
            End Set
        End Property
        Public Property ServerSetting() As CPrintEasyAuthAlternativeServerSetting
            Get
                Return myServerSetting
            End Get
            Set(ByVal value As CPrintEasyAuthAlternativeServerSetting)
                myServerSetting = value
            End Set
        End Property

#End Region

#Region "Method"

        ''' <summary>
        ''' The strings are assigned directly because they are immutable, and the nested setting is
        ''' rebuilt by its Copy, so the clone does not share a server-setting object with this
        ''' instance.
        ''' </summary>
        Public Function Copy() As CPrintEasyAlternativeServerSettingDetail

            Dim oClone As New CPrintEasyAlternativeServerSettingDetail

            With oClone
                .ServerReconnect = Me.ServerReconnect
                .IntervalTime = Me.IntervalTime
                .ServerSetting = Me.ServerSetting.Copy
            End With

            Return oClone

        End Function

        ''' <summary>
        ''' Ordinal, case-sensitive comparison of ServerReconnect, IntervalTime and ServerSetting
        ''' that stops at the first mismatch. objInfo and this object's three members must be
        ''' non-Nothing. Being an Overloads, it leaves Object.Equals as reference equality.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrintEasyAlternativeServerSettingDetail) As Boolean

            With objInfo
                If Me.ServerReconnect.Equals(.ServerReconnect) = False Then
                    Return False
                End If
                If Me.IntervalTime.Equals(.IntervalTime) = False Then
                    Return False
                End If
                If Me.ServerSetting.Equals(.ServerSetting) = False Then
                    Return False
                End If
            End With

            Return True

        End Function

#End Region

#Region "Alternative Property"

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsServerReconnect() As Boolean
            Get
                ' Tolerates Nothing and ignores case: "interval" reads True, while Nothing, "" or
                ' unknown text reads False and the field keeps its value.
                If Not myServerReconnect Is Nothing AndAlso myServerReconnect.Length > 0 _
                                                                    AndAlso myServerReconnect.ToUpper.Equals(ServerReconnect_Interval.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes only the two constants, normalising any text that deserialization left in
                ' the field.
                If value Then
                    myServerReconnect = ServerReconnect_Interval
                Else
                    myServerReconnect = ServerReconnect_NonInterval
                End If
            End Set
        End Property

#End Region

#End Region
    End Class
End Namespace
