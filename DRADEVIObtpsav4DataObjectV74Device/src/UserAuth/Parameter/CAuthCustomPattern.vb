Imports System
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' Without an XmlType attribute, the serializer uses the class name as the XML type name.
    ''' </summary>
    Public Class CAuthCustomPattern
        Private myEnable As String
        Private myCustomPattern As String

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Const CustomPattern_Full As String = "Full"
        Public Const CustomPattern_Standard As String = "Standard"
        Public Const CustomPattern_Basic As String = "Basic"
        Public Const CustomPattern_Custom1 As String = "Custom1"
        Public Const CustomPattern_Custom2 As String = "Custom2"
        Public Const CustomPattern_Custom3 As String = "Custom3"

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property CustomPattern() As String
            Get
                Return Me.myCustomPattern
            End Get
            Set(ByVal Value As String)
                Me.myCustomPattern = Value
            End Set
        End Property

        Public Sub New()
            Me.myEnable = COMMON_OFF
            Me.myCustomPattern = CustomPattern_Basic
        End Sub

        Public Function Copy() As CAuthCustomPattern
            Dim objNewInstance As New CAuthCustomPattern()
            With objNewInstance
                .Enable = Me.Enable
                .CustomPattern = Me.CustomPattern
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' objInfo, Enable and CustomPattern must not be Nothing. Comparison is exact text.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthCustomPattern) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.CustomPattern.Equals(.CustomPattern) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Side effect: reading IsEnable turns a Nothing or empty Enable into "Off", which
                ' Equals and serialization then see.
                If String.IsNullOrEmpty(myEnable) Then
                    myEnable = COMMON_OFF
                End If
                ' Case-sensitive here, unlike the other Is properties: "on" reads as disabled.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
