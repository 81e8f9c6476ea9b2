' Stores four switches as the strings "On" or "Off". That string form is what the XML serializer
' writes under the given namespace. Each switch also has a Boolean view, marked XmlIgnore so it is
' never serialised, that translates between True/False and the two constants. Copy and Equals work
' on the raw strings, so they see exactly what would be written. The Boolean getters may first
' rewrite an empty value to "Off".
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
<XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
Public Class CVerificationStrengthOffCN
    ''' <summary>
    ''' Each field is meant to hold COMMON_ON or COMMON_OFF, but the String properties accept any
    ''' text. Any text other than exact "On" reads as False in the Boolean views below.
    ''' </summary>
    Private myExpirationDate As String   '有効期限
    Private myKeyDirections As String   'キーの用途
    Private myChain As String   '連鎖
    Private myLapseConfirmation As String   '失効の確認

    'ON/OFF状態設定値
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"

#Region "property"

    Public Property ExpirationDate() As String
        Get
            Return Me.myExpirationDate
        End Get
        Set(ByVal Value As String)
            Me.myExpirationDate = Value
        End Set
    End Property
    Public Property KeyDirections() As String
        Get
            Return Me.myKeyDirections
        End Get
        Set(ByVal Value As String)
            Me.myKeyDirections = Value
        End Set
    End Property
    Public Property Chain() As String
        Get
            Return Me.myChain
        End Get
        Set(ByVal Value As String)
            Me.myChain = Value
        End Set
    End Property
    Public Property LapseConfirmation() As String
        Get
            Return Me.myLapseConfirmation
        End Get
        Set(ByVal Value As String)
            Me.myLapseConfirmation = Value
        End Set
    End Property

#End Region

#Region "Constructor"
    ''' <summary>
    ''' A new object starts with only the first switch on: IsExpirationDate reads True and the other
    ''' three Boolean views read False.
    ''' </summary>
    Public Sub New()
        'メンバの初期化
        Me.myExpirationDate = CVerificationStrengthOffCN.COMMON_ON
        Me.myKeyDirections = CVerificationStrengthOffCN.COMMON_OFF
        Me.myChain = CVerificationStrengthOffCN.COMMON_OFF
        Me.myLapseConfirmation = CVerificationStrengthOffCN.COMMON_OFF
    End Sub
#End Region


#Region "Copy"
    ''' <summary>
    ''' インスタンス複製
    ''' </summary>
    ''' <returns>複製したインスタンス</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CVerificationStrengthOffCN

        'インスタンス生成
        Dim objCopy As New CVerificationStrengthOffCN

        ' Strings are immutable, so copying the four references gives an independent object. The
        ' setters do no conversion, so values such as "" or "on" are carried over unchanged.
        With objCopy
            .ExpirationDate = Me.ExpirationDate
            .KeyDirections = Me.KeyDirections
            .Chain = Me.Chain
            .LapseConfirmation = Me.LapseConfirmation
        End With

        Return objCopy

    End Function
#End Region

#Region "Equals"

    ''' <summary>
    ''' This overloads Object.Equals rather than overriding it, so it runs only when the argument is
    ''' typed as this class. Comparison is ordinal and case-sensitive on the raw strings. So ""
    ''' differs from "Off", even though IsExpirationDate reads False for both. This object's fields
    ''' and objInfo must not be Nothing; a Nothing field on objInfo's side just gives False.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CVerificationStrengthOffCN) As Boolean

        'On MSした場合、型付変数に代入する
        Dim objComp As CVerificationStrengthOffCN = objInfo

        If Me.ExpirationDate.Equals(objComp.ExpirationDate) = False Then
            Return False
        End If

        If Me.KeyDirections.Equals(objComp.KeyDirections) = False Then
            Return False
        End If

        If Me.Chain.Equals(objComp.Chain) = False Then
            Return False
        End If

        If Me.LapseConfirmation.Equals(objComp.LapseConfirmation) = False Then
            Return False
        End If

        'すべて一致した場合
        objComp = Nothing
        Return True

    End Function

#End Region

#Region "戻り値実装プロパティ"

    ''' <summary>
    ''' Reading first turns a Nothing or empty field into "Off" in place, so calling the getter can
    ''' change what ExpirationDate, Equals and the XML output later see. Only exact "On" reads True;
    ''' "ON" reads False but is left as it is.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsExpirationDate() As Boolean
        Get
            If (Me.myExpirationDate = Nothing) OrElse (Me.myExpirationDate.Length = 0) Then
                Me.myExpirationDate = CVerificationStrengthOffCN.COMMON_OFF
            End If


            If Me.myExpirationDate.Equals(CVerificationStrengthOffCN.COMMON_ON) Then
                Return True
            Else
                Return False
            End If

        End Get
        Set(ByVal Value As Boolean)

            ' Writing always stores one of the two constants, so a Boolean set also normalises the
            ' string form.
            If Value = True Then
                'On
                Me.myExpirationDate = CVerificationStrengthOffCN.COMMON_ON
            Else
                'Off
                Me.myExpirationDate = CVerificationStrengthOffCN.COMMON_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule as IsExpirationDate for KeyDirections: an unset value becomes "Off" on read, and
    ''' only exact "On" is True.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsKeyDirections() As Boolean
        Get
            If (Me.myKeyDirections = Nothing) OrElse (Me.myKeyDirections.Length = 0) Then
                Me.myKeyDirections = CVerificationStrengthOffCN.COMMON_OFF
            End If

            If Me.myKeyDirections.Equals(CVerificationStrengthOffCN.COMMON_ON) Then
                Return True
            Else
                Return False
            End If

        End Get
        Set(ByVal Value As Boolean)

            If Value = True Then
                'On
                Me.myKeyDirections = CVerificationStrengthOffCN.COMMON_ON
            Else
                'Off
                Me.myKeyDirections = CVerificationStrengthOffCN.COMMON_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule for Chain: an unset value becomes "Off" on read, and only exact "On" is True.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsChain() As Boolean
        Get
            If (Me.myChain = Nothing) OrElse (Me.myChain.Length = 0) Then
                Me.myChain = CVerificationStrengthOffCN.COMMON_OFF
            End If

            If Me.myChain.Equals(CVerificationStrengthOffCN.COMMON_ON) Then
                Return True
            Else
                Return False
            End If

        End Get
        Set(ByVal Value As Boolean)

            If Value = True Then
                'On
                Me.myChain = CVerificationStrengthOffCN.COMMON_ON
            Else
                'Off
                Me.myChain = CVerificationStrengthOffCN.COMMON_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule for LapseConfirmation: an unset value becomes "Off" on read, and only exact "On"
    ''' is True.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsLapseConfirmation() As Boolean
        Get
            If (Me.myLapseConfirmation = Nothing) OrElse (Me.myLapseConfirmation.Length = 0) Then
                Me.myLapseConfirmation = CVerificationStrengthOffCN.COMMON_OFF
            End If

            If Me.myLapseConfirmation.Equals(CVerificationStrengthOffCN.COMMON_ON) Then
                Return True
            Else
                Return False
            End If

        End Get
        Set(ByVal Value As Boolean)

            If Value = True Then
                'On
                Me.myLapseConfirmation = CVerificationStrengthOffCN.COMMON_ON
            Else
                'Off
                Me.myLapseConfirmation = CVerificationStrengthOffCN.COMMON_OFF
            End If
        End Set
    End Property

#End Region
End Class
End Namespace
