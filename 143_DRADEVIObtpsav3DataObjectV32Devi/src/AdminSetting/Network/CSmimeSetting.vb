' Holds the S/MIME mail options as strings. Five switches are stored as the text "On" or "Off",
' and a Signature mode and an Encryption algorithm are chosen from the constants below.
' XmlSerializer writes the string properties. The XmlIgnore Is* properties give a Boolean view
' over the same fields for Condition, Enable, UntrustedMail, AutomaticObtain and PrintInfomation.
' Copy and Equals cover all seven string fields. These switches use "On"/"Off" text, not the
' "True"/"False" form that sibling classes parse with CBool, so the two styles cannot be mixed.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary>
    ''' S/MIME設定用情報オブジェクト
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network")> _
    Public Class CSmimeSetting

        '----メンバ変数------------------------------------------------------------------
        Private myCondition As String = "Off"
        ''' <summary>
        ''' Every switch starts as "Off", so each Is* property of a new object returns False.
        ''' </summary>
        Private myEnable As String = "Off"
        ''' <summary>
        ''' By default, no signing is used and the algorithm is the one named by Encryption_3DES.
        ''' </summary>
        Private mySignature As String = Signature_NotSign
        Private myEncryption As String = Encryption_3DES
        Private myUntrustedMail As String = "Off"
        Private myAutomaticObtain As String = "Off"
        Private myPrintInfomation As String = "Off"

        '----定数------------------------------------------------------------------------
        Public Const Signature_NotSign As String = "NotSign"
        Public Const Signature_Sign As String = "Sign"
        Public Const Signature_SelectWhenSending As String = "SelectWhenSending"

        ''' <summary>
        ''' These are the Encryption algorithm names; Encryption starts at Encryption_3DES.
        ''' </summary>
        Public Const Encryption_RC2_40 As String = "RC2_40"
        Public Const Encryption_RC2_64 As String = "RC2_64"
        Public Const Encryption_RC2_128 As String = "RC2_128"
        Public Const Encryption_DES As String = "DES"
        ''' <summary>
        ''' The stored text for this choice is "Item3DES", not "3DES", so compare against the
        ''' constant and not a literal.
        ''' </summary>
        Public Const Encryption_3DES As String = "Item3DES"
        Public Const Encryption_AES_128 As String = "AES_128"
        Public Const Encryption_AES_192 As String = "AES_192"
        Public Const Encryption_AES_256 As String = "AES_256"


        '----Public---------------------------------------------------------------------

        ''' <summary>
        ''' S/MIME
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Condition() As String
            Get
                Return myCondition
            End Get
            Set(ByVal value As String)
                myCondition = value
            End Set
        End Property


        ''' <summary>
        ''' 暗号化
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' 署名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Signature() As String
            Get
                Return mySignature
            End Get
            Set(ByVal value As String)
                mySignature = value
            End Set
        End Property

        ''' <summary>
        ''' 暗号方式
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Encryption() As String
            Get
                Return myEncryption
            End Get
            Set(ByVal value As String)
                myEncryption = value
            End Set
        End Property

        ''' <summary>
        ''' 認証系メールの送信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UntrustedMail() As String
            Get
                Return myUntrustedMail
            End Get
            Set(ByVal value As String)
                myUntrustedMail = value
            End Set
        End Property

        ''' <summary>
        ''' 証明書の自動取得
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AutomaticObtain() As String
            Get
                Return myAutomaticObtain
            End Get
            Set(ByVal value As String)
                myAutomaticObtain = value
            End Set
        End Property

        ''' <summary>
        ''' 印刷情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrintInfomation() As String
            Get
                Return myPrintInfomation
            End Get
            Set(ByVal value As String)
                myPrintInfomation = value
            End Set
        End Property

        '----Functions------------------------------------------------------------------

        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSmimeSetting
            ' Copies the seven string fields. The Is* properties need no copying because they read
            ' those same fields.
            Dim _ret As New CSmimeSetting
            With _ret
                .Condition = Me.Condition
                .Enable = Me.Enable
                .Signature = Me.Signature
                .Encryption = Me.Encryption
                .UntrustedMail = Me.UntrustedMail
                .AutomaticObtain = Me.AutomaticObtain
                .PrintInfomation = Me.PrintInfomation
            End With
            Return _ret
        End Function

        ''' <summary>
        ''' オブジェクトを比較する
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSmimeSetting) As Boolean
            With objInfo
                ' Stops at the first differing field, using ordinal, case-sensitive comparison. So
                ' "On" and "on" differ here, even though IsCondition reports True for both. A
                ' Nothing argument, or a Nothing field on this side, throws
                ' NullReferenceException.
                If Me.Condition.Equals(.Condition) = False Then Return False
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.Signature.Equals(.Signature) = False Then Return False
                If Me.Encryption.Equals(.Encryption) = False Then Return False
                If Me.UntrustedMail.Equals(.UntrustedMail) = False Then Return False
                If Me.AutomaticObtain.Equals(.AutomaticObtain) = False Then Return False
                If Me.PrintInfomation.Equals(.PrintInfomation) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' S/MIME
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsCondition() As Boolean

            Get
                ' Only text equal to "Off" reads as False; any other stored value, such as "On" or
                ' "Enabled", reads as True. The setter normalises to "On" or "Off", so a set
                ' followed by a get always round-trips.
                If myCondition = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writing the Boolean replaces whatever text was stored; for example, a
                ' deserialized "Enabled" becomes "On" after IsCondition = True.
                If value = True Then
                    myCondition = "On"
                Else
                    myCondition = "Off"
                End If
            End Set

        End Property

        ''' <summary>
        ''' 暗号化
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean

            Get
                ' Same rule as IsCondition, over the field behind Enable: anything other than
                ' "Off" counts as True.
                If myEnable = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Setting this changes what the Enable string property returns, because both share
                ' one field.
                If value = True Then
                    myEnable = "On"
                Else
                    myEnable = "Off"
                End If
            End Set

        End Property

        ''' <summary>
        ''' 認証系メールの送信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsUntrustedMail() As Boolean

            Get
                ' Same rule over the UntrustedMail field: only "Off" gives False.
                If myUntrustedMail = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Stores "On" or "Off", matching the form used by the string property and the
                ' initial default.
                If value = True Then
                    myUntrustedMail = "On"
                Else
                    myUntrustedMail = "Off"
                End If
            End Set

        End Property

        ''' <summary>
        ''' 証明書の自動取得
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAutomaticObtain() As Boolean

            Get
                ' Same rule over AutomaticObtain: only "Off" gives False.
                If myAutomaticObtain = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writes "On" or "Off" into the field that XmlSerializer emits as AutomaticObtain.
                If value = True Then
                    myAutomaticObtain = "On"
                Else
                    myAutomaticObtain = "Off"
                End If
            End Set

        End Property

        ''' <summary>
        ''' 印刷情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPrintInfomation() As Boolean

            Get
                ' Same rule over PrintInfomation: only "Off" gives False.
                If myPrintInfomation = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writes "On" or "Off" into the field behind PrintInfomation, replacing any other
                ' text.
                If value = True Then
                    myPrintInfomation = "On"
                Else
                    myPrintInfomation = "Off"
                End If
            End Set
        End Property

    End Class

End Namespace
