' Holds on/off switches for the Login, Plain, CramMd5 and DigestMd5 authentication methods as the
' strings "On" and "Off", the form XmlSerializer writes. Each switch also has a Boolean view that
' is excluded from XML and reads and writes the same backing field, so the two views never
' disagree. Copy and Equals work on the raw strings, not on the Boolean views. A new instance
' enables all four methods.
Imports System.Xml.Schema
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CMailReceiveSmtpAuthenticationMethod

        ' Constant
        Private Const Use_On As String = "On"
        ''' <summary>
        ''' Only the exact text "Off" turns a switch off in the Boolean getters; the setters always
        ''' write one of these two values.
        ''' </summary>
        Private Const Use_Off As String = "Off"

        ' Functions for serialization
        Public Sub New()
            ' All four methods start enabled, and XmlSerializer keeps these defaults for any
            ' element the XML leaves out.
            myLoginUse = Use_On
            myPlainUse = Use_On
            myCramMd5Use = Use_On
            myDigestMd5Use = Use_On
        End Sub

#Region "Property for Serialze"
        ' Login
        Private myLoginUse As String
        Public Property LoginUse() As String
            Get
                Return myLoginUse
            End Get
            Set(ByVal Value As String)
                myLoginUse = Value
            End Set
        End Property

        ' Plain
        Private myPlainUse As String
        Public Property PlainUse() As String
            Get
                Return myPlainUse
            End Get
            Set(ByVal Value As String)
                myPlainUse = Value
            End Set
        End Property

        ' CramMd5
        Private myCramMd5Use As String
        Public Property CramMd5Use() As String
            Get
                Return myCramMd5Use
            End Get
            Set(ByVal Value As String)
                myCramMd5Use = Value
            End Set
        End Property

        ' DigestMd5
        Private myDigestMd5Use As String
        Public Property DigestMd5Use() As String
            Get
                Return myDigestMd5Use
            End Get
            Set(ByVal Value As String)
                myDigestMd5Use = Value
            End Set
        End Property

#End Region

#Region "Property for Serialize"
        ' Flag Use On/Off
        <XmlIgnore()> _
        Public Property IsLoginUse() As Boolean
            Get
                ' Any stored value other than "Off" reads as True, so an unexpected "Yes" from XML
                ' counts as enabled.
                If myLoginUse = Use_Off Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writing through the Boolean view normalizes the field to exactly "On" or "Off".
                If Value = True Then
                    myLoginUse = Use_On
                Else
                    myLoginUse = Use_Off
                End If
            End Set
        End Property

        ' Flag Use On/Off
        <XmlIgnore()> _
        Public Property IsPlainUse() As Boolean
            Get
                ' Applies the same rule as IsLoginUse: only "Off" reads as False.
                If myPlainUse = Use_Off Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myPlainUse = Use_On
                Else
                    myPlainUse = Use_Off
                End If
            End Set
        End Property

        ' Flag Use On/Off
        <XmlIgnore()> _
        Public Property IsCramMd5Use() As Boolean
            Get
                ' A CramMd5Use set to "Off" through the string property and one set through
                ' IsCramMd5Use = False hold the same text, so Equals treats them as equal.
                If myCramMd5Use = Use_Off Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myCramMd5Use = Use_On
                Else
                    myCramMd5Use = Use_Off
                End If
            End Set
        End Property

        ' Flag Use On/Off
        <XmlIgnore()> _
        Public Property IsDigestMd5Use() As Boolean
            Get
                ' Applies the same rule again: only "Off" reads as False, and the setter writes
                ' exactly "On" or "Off".
                If myDigestMd5Use = Use_Off Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myDigestMd5Use = Use_On
                Else
                    myDigestMd5Use = Use_Off
                End If
            End Set
        End Property
#End Region

#Region "Method"
        ' Create item
        Public Function Copy() As CMailReceiveSmtpAuthenticationMethod
            Dim tmpData As CMailReceiveSmtpAuthenticationMethod = New CMailReceiveSmtpAuthenticationMethod
            With tmpData
                ' Copies the raw strings rather than the Boolean views, so a non-standard value
                ' such as "Yes" survives unchanged instead of becoming "On".
                .LoginUse = LoginUse
                .PlainUse = PlainUse
                .CramMd5Use = CramMd5Use
                .DigestMd5Use = DigestMd5Use
            End With

            Return tmpData
        End Function

        ' Compares two result displayed information list
        Public Function Equals(ByVal objInfo As CMailReceiveSmtpAuthenticationMethod) As Boolean
            Dim obj As CMailReceiveSmtpAuthenticationMethod = CType(objInfo, CMailReceiveSmtpAuthenticationMethod)
            ' String.Equals is ordinal, so two switches can both read True yet differ here, for
            ' example "On" and "Yes"; objInfo and all four of its fields must be non-Nothing.
            If Not LoginUse.Equals(obj.LoginUse) Then Return False
            If Not PlainUse.Equals(obj.PlainUse) Then Return False
            If Not CramMd5Use.Equals(obj.CramMd5Use) Then Return False
            If Not DigestMd5Use.Equals(obj.DigestMd5Use) Then Return False
            Return True
        End Function

#End Region

    End Class

End Namespace
