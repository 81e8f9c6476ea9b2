' Holds five On/Off switches, each stored as the string "On" or "Off" so that XmlSerializer writes
' them as text. Matching Boolean properties, excluded from XML, translate between those strings
' and True/False. Each Boolean setter writes one of the two constants. Each Boolean getter treats
' an empty or Nothing value as "Off" and writes that back into the field before testing it. Copy
' and Equals work on the string fields only, so they see whatever the getters have normalized. A
' new instance has only ExpirationDate switched on.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
<XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
Public Class CVerificationStrength
    ''' <summary>
    ''' These string fields are what gets serialized. The string properties store any text, but only
    ''' an exact "On" reads as True through the matching Is property.
    ''' </summary>
    Private myExpirationDate As String   '有効期限
    Private myCN As String   'CN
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
    Public Property CN() As String
        Get
            Return Me.myCN
        End Get
        Set(ByVal Value As String)
            Me.myCN = Value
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
    ''' Defaults are ExpirationDate "On" and the other four "Off", so on a fresh instance
    ''' IsExpirationDate is True and IsCN, IsKeyDirections, IsChain and IsLapseConfirmation are
    ''' False.
    ''' </summary>
    Public Sub New()
        'メンバの初期化
        Me.myExpirationDate = CVerificationStrength.COMMON_ON
        Me.myCN = CVerificationStrength.COMMON_OFF
        Me.myKeyDirections = CVerificationStrength.COMMON_OFF
        Me.myChain = CVerificationStrength.COMMON_OFF
        Me.myLapseConfirmation = CVerificationStrength.COMMON_OFF
    End Sub
#End Region

#Region "Copy"
    ''' <summary>
    ''' インスタンス複製
    ''' </summary>
    ''' <returns>複製したインスタンス</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CVerificationStrength

        'インスタンス生成
        Dim objCopy As New CVerificationStrength

        With objCopy
            .ExpirationDate = Me.ExpirationDate
            .CN = Me.CN
            .KeyDirections = Me.KeyDirections
            .Chain = Me.Chain
            .LapseConfirmation = Me.LapseConfirmation
        End With

        Return objCopy

    End Function
#End Region

#Region "Equals"

    ''' <summary>
    ''' Compares the stored strings ordinally, so "On" and "ON" differ. A field left Nothing through
    ''' its string setter throws NullReferenceException when it is on this instance's side; reading
    ''' the Is property first turns that Nothing into "Off".
    ''' </summary>
    Public Function Equals(ByVal objInfo As CVerificationStrength) As Boolean

        'On MSした場合、型付変数に代入する
        Dim objComp As CVerificationStrength = objInfo

        If Me.ExpirationDate.Equals(objComp.ExpirationDate) = False Then
            Return False
        End If

        If Me.CN.Equals(objComp.CN) = False Then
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
    ''' XmlIgnore keeps this Boolean view out of the XML, so ExpirationDate is serialized only as
    ''' its string.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsExpirationDate() As Boolean
        Get
            ' Reading has a side effect: an unset or empty field is rewritten to "Off" before the
            ' test, so calling the getter can change what Copy, Equals and serialization later
            ' see.
            If (Me.myExpirationDate = Nothing) OrElse (Me.myExpirationDate.Length = 0) Then
                Me.myExpirationDate = CVerificationStrength.COMMON_OFF
            End If

            ' Only the exact, case-sensitive "On" gives True. "ON", "Off" or any other text gives
            ' False and, unlike an empty value, is left as it is.
            If Me.myExpirationDate.Equals(CVerificationStrength.COMMON_ON) Then
                Return True
            Else
                Return False
            End If

        End Get
        Set(ByVal Value As Boolean)

            ' Only the two constants are written here, so a value set through this property reads
            ' back the same way.
            If Value = True Then
                'On
                Me.myExpirationDate = CVerificationStrength.COMMON_ON
            Else
                'Off
                Me.myExpirationDate = CVerificationStrength.COMMON_OFF
            End If
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IsCN() As Boolean
        Get
            ' For example, after CN is set to "" through the string property, reading IsCN returns
            ' False and leaves CN holding "Off". Equals against an instance whose CN is "Off" then
            ' returns True for that field.
            If (Me.myCN = Nothing) OrElse (Me.myCN.Length = 0) Then
                Me.myCN = CVerificationStrength.COMMON_OFF
            End If
            If Me.myCN.Equals(CVerificationStrength.COMMON_ON) Then
                Return True
            Else
                Return False
            End If

        End Get
        Set(ByVal Value As Boolean)

            If Value = True Then
                'On
                Me.myCN = CVerificationStrength.COMMON_ON
            Else
                'Off
                Me.myCN = CVerificationStrength.COMMON_OFF
            End If
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IsKeyDirections() As Boolean
        Get
            ' This follows the same pattern as IsExpirationDate: empty or Nothing becomes "Off",
            ' and only an exact "On" reads as True.
            If (Me.myKeyDirections = Nothing) OrElse (Me.myKeyDirections.Length = 0) Then
                Me.myKeyDirections = CVerificationStrength.COMMON_OFF
            End If
            If Me.myKeyDirections.Equals(CVerificationStrength.COMMON_ON) Then
                Return True
            Else
                Return False
            End If

        End Get
        Set(ByVal Value As Boolean)

            If Value = True Then
                'On
                Me.myKeyDirections = CVerificationStrength.COMMON_ON
            Else
                'Off
                Me.myKeyDirections = CVerificationStrength.COMMON_OFF
            End If
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IsChain() As Boolean
        Get
            ' Chain follows the same rule: an empty value is stored back as "Off" before the exact
            ' "On" test.
            If (Me.myChain = Nothing) OrElse (Me.myChain.Length = 0) Then
                Me.myChain = CVerificationStrength.COMMON_OFF
            End If
            If Me.myChain.Equals(CVerificationStrength.COMMON_ON) Then
                Return True
            Else
                Return False
            End If

        End Get
        Set(ByVal Value As Boolean)

            If Value = True Then
                'On
                Me.myChain = CVerificationStrength.COMMON_ON
            Else
                'Off
                Me.myChain = CVerificationStrength.COMMON_OFF
            End If
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IsLapseConfirmation() As Boolean
        Get
            ' LapseConfirmation is normalized the same way, so reading this property can also
            ' change what Equals compares.
            If (Me.myLapseConfirmation = Nothing) OrElse (Me.myLapseConfirmation.Length = 0) Then
                Me.myLapseConfirmation = CVerificationStrength.COMMON_OFF
            End If
            If Me.myLapseConfirmation.Equals(CVerificationStrength.COMMON_ON) Then
                Return True
            Else
                Return False
            End If

        End Get
        Set(ByVal Value As Boolean)

            If Value = True Then
                'On
                Me.myLapseConfirmation = CVerificationStrength.COMMON_ON
            Else
                'Off
                Me.myLapseConfirmation = CVerificationStrength.COMMON_OFF
            End If
        End Set
    End Property

#End Region


End Class
End Namespace
