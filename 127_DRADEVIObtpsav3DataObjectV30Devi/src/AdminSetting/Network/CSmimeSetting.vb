' Holds the S/MIME mail settings: five switches stored as the text "On"/"Off", plus a signature
' mode and an encryption algorithm whose expected values are the string constants below.
' XmlSerializer writes the seven string properties. The five Is* properties are excluded from XML
' and map the same switch fields to Boolean. Copy and Equals cover the seven strings only.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Network")> _
    Public Class CSmimeSetting
        ''' <summary>
        ''' These switches use "On"/"Off" rather than "True"/"False", so CBool cannot read them. The
        ''' Is* properties below do the conversion instead.
        ''' </summary>
        Private myCondition As String = "Off"
        Private myEnable As String = "Off"
        ''' <summary>
        ''' Defaults come from the constants declared below, which works because Const values are
        ''' fixed at compile time. The setters accept any string, so values outside the constants
        ''' are stored, copied and compared as they are.
        ''' </summary>
        Private mySignature As String = Signature_NotSign
        Private myEncryption As String = Encryption_3DES
        Private myUntrustedMail As String = "Off"
        Private myAutomaticObtain As String = "Off"
        Private myPrintInfomation As String = "Off"

        ''' <summary>
        ''' These literals are exactly the text that gets stored and serialized. Changing one
        ''' changes the XML, and because they are Const, callers must be rebuilt.
        ''' </summary>
        Public Const Signature_NotSign As String = "NotSign"
        Public Const Signature_Sign As String = "Sign"
        Public Const Signature_SelectWhenSending As String = "SelectWhenSending"

        Public Const Encryption_RC2_40 As String = "RC2_40"
        Public Const Encryption_RC2_64 As String = "RC2_64"
        Public Const Encryption_RC2_128 As String = "RC2_128"
        Public Const Encryption_DES As String = "DES"
        ''' <summary>
        ''' The stored text is "Item3DES", not a shortened form. Callers should compare against this
        ''' constant rather than a hand-typed literal.
        ''' </summary>
        Public Const Encryption_3DES As String = "Item3DES"
        Public Const Encryption_AES_128 As String = "AES_128"
        Public Const Encryption_AES_192 As String = "AES_192"
        Public Const Encryption_AES_256 As String = "AES_256"

#Region "Property"
        Public Property Condition As String
            Get
                Return myCondition
            End Get
            Set
                myCondition = Value
            End Set
        End Property

        Public Property Enable As String
            Get
                Return myEnable
            End Get
            Set
                myEnable = Value
            End Set
        End Property

        Public Property Signature As String
            Get
                Return mySignature
            End Get
            Set
                mySignature = Value
            End Set
        End Property

        Public Property Encryption As String
            Get
                Return myEncryption
            End Get
            Set
                myEncryption = Value
            End Set
        End Property

        Public Property UntrustedMail As String
            Get
                Return myUntrustedMail
            End Get
            Set
                myUntrustedMail = Value
            End Set
        End Property

        Public Property AutomaticObtain As String
            Get
                Return myAutomaticObtain
            End Get
            Set
                myAutomaticObtain = Value
            End Set
        End Property

        Public Property PrintInfomation As String
            Get
                Return myPrintInfomation
            End Get
            Set
                myPrintInfomation = Value
            End Set
        End Property
#End Region

#Region "Operator"
        ''' <summary>
        ''' copy object.
        ''' </summary>
        ''' <returns>instance of CSmimeSetting</returns>
        Public Function Copy() As CSmimeSetting
            Dim objInfo As CSmimeSetting

            objInfo = New CSmimeSetting()

            With objInfo
                .Condition = Me.Condition
                .Enable = Me.Enable
                .Signature = Me.Signature
                .Encryption = Me.Encryption
                .UntrustedMail = Me.UntrustedMail
                .AutomaticObtain = Me.AutomaticObtain
                .PrintInfomation = Me.PrintInfomation
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Checks the object's property is same as  current object or not
        ''' </summary>
        ''' <param name="objInfo">The object you want to compare</param>
        ''' <returns>True or False</returns>
        Public Overloads Function Equals(ByVal objInfo As CSmimeSetting) As Boolean
            ' objInfo must not be Nothing. The first differing field among the seven returns
            ' False, and the comparison is ordinal and case-sensitive.
            With objInfo
                If Not Me.Condition.Equals(.Condition) Then
                    Return False
                ElseIf Not Me.Enable.Equals(.Enable) Then
                    Return False
                ElseIf Not Me.Signature.Equals(.Signature) Then
                    Return False
                ElseIf Not Me.Encryption.Equals(.Encryption) Then
                    Return False
                ElseIf Not Me.UntrustedMail.Equals(.UntrustedMail) Then
                    Return False
                ElseIf Not Me.AutomaticObtain.Equals(.AutomaticObtain) Then
                    Return False
                ElseIf Not Me.PrintInfomation.Equals(.PrintInfomation) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

#Region "Xml Serialize Property"
        ''' <summary>
        ''' The getter returns False only when the field is exactly "Off", so any other text, such
        ''' as "" or "Yes", reads as True. The setter writes only "On" or "Off". A round trip
        ''' therefore normalises the field: "Yes" reads True and is written back as "On".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsCondition As Boolean
            Get
                If myCondition = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set
                If Value = True Then
                    myCondition = "On"
                Else
                    myCondition = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' Uses the same "Off"-means-False mapping as IsCondition, applied to myEnable.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable As Boolean
            Get
                If myEnable = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set
                If Value = True Then
                    myEnable = "On"
                Else
                    myEnable = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' Uses the same mapping for myUntrustedMail. Setting False stores "Off", and setting True
        ''' stores "On".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsUntrustedMail As Boolean
            Get
                If myUntrustedMail = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set
                If Value = True Then
                    myUntrustedMail = "On"
                Else
                    myUntrustedMail = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' Uses the same mapping for myAutomaticObtain, so only the exact text "Off" reads as
        ''' False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAutomaticObtain As Boolean
            Get
                If myAutomaticObtain = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set
                If Value = True Then
                    myAutomaticObtain = "On"
                Else
                    myAutomaticObtain = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' Uses the same mapping for myPrintInfomation. The spelling follows the field and property
        ''' names, which are also the serialized element name.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPrintInfomation As Boolean
            Get
                If myPrintInfomation = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set
                If Value = True Then
                    myPrintInfomation = "On"
                Else
                    myPrintInfomation = "Off"
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
