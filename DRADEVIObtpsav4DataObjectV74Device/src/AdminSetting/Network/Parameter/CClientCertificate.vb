' Holds one "On"/"Off" switch with an XmlIgnore Boolean view. Having no XmlType attribute, it is
' given the class name as its XML type name by XmlSerializer.
Option Explicit On

Namespace AdminSetting.Network.Parameter

    Public Class CClientCertificate

        Private myEnable As String

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Property Enable As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        Public Sub New()
            ' Starts as "", not "Off". IsEnable reads it as off.
            Me.myEnable = ""
        End Sub

        ''' <summary>
        ''' Copies current instance.
        ''' </summary>
        ''' <returns>New instance</returns>
        Public Function Copy() As CClientCertificate
            Dim ItemCopy As New CClientCertificate
            With ItemCopy
                .Enable = Me.Enable
            End With
            Return ItemCopy
        End Function

        ''' <summary>
        ''' Compares all property values between the current instance and the argument.
        ''' </summary>
        ''' <param name="objInfo">The object to be compared</param>
        ''' <returns>True/False</returns>
        Public Function Equals(ByVal objInfo As CClientCertificate) As Boolean
            With objInfo
                ' Ordinal, case-sensitive comparison, so the initial "" and "Off" differ here
                ' although both read as off. A Nothing argument or field raises
                ' NullReferenceException.
                If Not Me.Enable.Equals(.Enable) Then Return False
            End With
            Return True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable As Boolean
            Get
                ' Returns early instead of rewriting the field, so reading IsEnable leaves Enable
                ' as it was, and a Nothing field never reaches Equals.
                If String.IsNullOrEmpty(myEnable) Then Return False
                If Me.myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writing either value replaces the initial "". After that, Equals against a fresh
                ' instance returns False even when the switch is off.
                If value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
