' Holds one box setting as six strings, with Boolean views (IsEnable, IsGenFormatAutoCnv,
' IsSmbEncryption) that map True and False to the texts "On" and "Off". XML serialization writes
' the string properties, except BoxDesignationName and GenFormatAutoCnv, which carry XmlIgnore and
' exist only in memory. Copy and Equals both cover all six fields, so a fresh copy compares equal
' to its source.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <XmlType(Namespace:="DataObjectV611.Device.AdminSetting.Network.Parameter")> _
    Public Class CCompulsionBox

        Private myEnable As String
        Private myBoxDesignationNumber As String
        Private myBoxDesignationName As String
        Private myGenFormatAutoCnv As String
        Private myPassword As String
        Private mySmbEncryption As String

        ''' <summary>
        ''' These constants are private, so callers who set the string properties directly must use
        ''' exactly "On" and "Off" for the Boolean views to read them as intended.
        ''' </summary>
        Private Const Enable_On As String = "On"
        Private Const Enable_Off As String = "Off"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property BoxDesignationNumber() As String
            Get
                Return myBoxDesignationNumber
            End Get
            Set(ByVal Value As String)
                myBoxDesignationNumber = Value
            End Set
        End Property
        ''' <summary>
        ''' Skipped by XML serialization. After deserializing, this holds the constructor value ""
        ''' rather than whatever was set before saving.
        ''' </summary>
        <XmlIgnore()> _
        Public Property BoxDesignationName() As String
            Get
                Return myBoxDesignationName
            End Get
            Set(ByVal Value As String)
                myBoxDesignationName = Value
            End Set
        End Property
        ''' <summary>
        ''' Also skipped by XML serialization. After deserializing, this holds the constructor value
        ''' "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property GenFormatAutoCnv() As String
            Get
                Return myGenFormatAutoCnv
            End Get
            Set(ByVal Value As String)
                myGenFormatAutoCnv = Value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        Public Property SmbEncryption() As String
            Get
                Return mySmbEncryption
            End Get
            Set(ByVal value As String)
                mySmbEncryption = value
            End Set
        End Property

        ''' <summary>
        ''' SmbEncryption as a flag: only the exact text "On" reads as True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsSmbEncryption() As Boolean
            Get
                Return Enable_On.Equals(mySmbEncryption)
            End Get
            Set(ByVal value As Boolean)
                mySmbEncryption = If(value, Enable_On, Enable_Off)
            End Set
        End Property

        ''' <summary>
        ''' Defaults: enabled, box number "0", SMB encryption and automatic conversion off, name and
        ''' password empty. No field starts as Nothing.
        ''' </summary>
        Public Sub New()
            myEnable = Enable_On
            myBoxDesignationNumber = "0"
            myBoxDesignationName = ""
            myPassword = ""
            mySmbEncryption = Enable_Off
            myGenFormatAutoCnv = Enable_Off
        End Sub

        Public Function Copy() As CCompulsionBox
            Dim objInfo As New CCompulsionBox()
            With objInfo
                .Enable = Enable
                .BoxDesignationNumber = BoxDesignationNumber
                .BoxDesignationName = BoxDesignationName
                .GenFormatAutoCnv = GenFormatAutoCnv
                .Password = Password
                .SmbEncryption = SmbEncryption
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Enable is compared with String.Equals, which is case-sensitive and needs this side's
        ''' Enable not to be Nothing. The other fields use the VB = operator, which treats Nothing
        ''' and "" as equal, so a Nothing Password on one side matches "" on the other. objInfo must
        ''' not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCompulsionBox) As Boolean

            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Not (BoxDesignationNumber = .BoxDesignationNumber) Then
                    Return False
                End If
                If Not (BoxDesignationName = .BoxDesignationName) Then
                    Return False
                End If
                If Not (GenFormatAutoCnv = .GenFormatAutoCnv) Then
                    Return False
                End If
                If Not (Password = .Password) Then
                    Return False
                End If
                If Not (SmbEncryption = .SmbEncryption) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Only the exact text "On" reads as True; "Off", "on", "" or any other text reads as
        ''' False. The setter writes only "On" or "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get

                If myEnable = Enable_On Then
                    Return True
                End If
                Return False

            End Get
            Set(ByVal Value As Boolean)

                If Value Then
                    myEnable = Enable_On
                Else
                    myEnable = Enable_Off
                End If

            End Set
        End Property

        ''' <summary>
        ''' Same mapping as IsEnable, but on GenFormatAutoCnv. Because that field is not serialized,
        ''' this flag does not survive an XML round trip.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsGenFormatAutoCnv() As Boolean
            Get

                If myGenFormatAutoCnv = Enable_On Then
                    Return True
                End If
                Return False

            End Get
            Set(ByVal Value As Boolean)

                If Value Then
                    myGenFormatAutoCnv = Enable_On
                Else
                    myGenFormatAutoCnv = Enable_Off
                End If

            End Set
        End Property

    End Class
End Namespace
