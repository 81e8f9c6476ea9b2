Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' FTP Transfer -  Class
    ''' </summary>
    <XmlType(TypeName:="Ftpd")> _
    Public Class CFtpd
        ''' <summary>
        ''' Enable the Ftpd function.
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        ''' Enable the Ftpd function.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Enable is stored as text and new objects start as "False". XmlSerializer runs this
        ''' constructor first, so the default stays when the element is absent from the XML.
        ''' </summary>
        Public Sub New()
            'Default value - Method 3
            ''' <remarks>Device Policy</remarks>
            Me.myEnable = Boolean.FalseString
        End Sub

        ''' <summary>
        ''' Copy properties from one class to another
        ''' </summary>
        ''' <returns>CFtpd object</returns>
        Public Function Copy() As CFtpd
            'Create an instance of the class.
            Dim objInfo As New CFtpd
            With objInfo
                .Enable = Me.Enable
            End With
            'Return result
            Return objInfo
        End Function

        ''' <summary>
        ''' Compare properties of one class to another
        ''' </summary>
        ''' <returns>Boolean, True - all properties of 2 class are equal, False - several properties differ</returns>
        Public Function Equals(ByVal objInfo As CFtpd) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Boolean view of Enable, kept out of the XML. Reading converts the text and throws
        ''' InvalidCastException for text such as an empty string. Writing stores "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return myEnable
            End Get
            Set(ByVal Value As Boolean)
                myEnable = Value
            End Set
        End Property

    End Class
End Namespace
