' Stores the FTP server's single Enable flag as "True"/"False" text for XML serialization. It
' offers a field-by-field Copy, an ordinal Equals, and a Boolean IsEnable view converted through
' CBool and CStr.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <XmlType(TypeName:="Ftpd")> _
    Public Class CFtpd

        ''' <summary>
        ''' CBool in IsEnable reads "False" as False and "1" as True, but throws
        ''' InvalidCastException on "" or other text.
        ''' </summary>
        Private myEnable As String = "False"
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>CFtpd</summary>
        Public Sub New()

        End Sub

#Region "Copy"
        ''' <summary>Copy</summary>
        Public Function Copy() As CFtpd

            Dim objInfo As New CFtpd

            With objInfo
                .Enable = Me.Enable
            End With

            Copy = objInfo

            objInfo = Nothing

        End Function
#End Region

#Region "Original Overloaded Functions"
        ''' <summary>Equals</summary>
        Public Overloads Function Equals(ByVal objInfo As CFtpd) As Boolean

            ' A Nothing argument throws NullReferenceException. Otherwise the result is True only
            ' when both Enable strings match exactly, including case.
            With objInfo

                'Enable
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
            End With

            objInfo = Nothing

            Return True

        End Function
#End Region

#Region "Cast Methods"
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' The setter stores "True" or "False", so the value read back by the getter always
                ' converts cleanly.
                Me.myEnable = CStr(Value)
            End Set
        End Property
#End Region

    End Class
End Namespace
