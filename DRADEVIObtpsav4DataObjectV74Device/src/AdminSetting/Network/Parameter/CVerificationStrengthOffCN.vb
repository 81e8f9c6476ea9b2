' Holds four verification-strength options as "On"/"Off" strings for XML settings data. Each
' string property is paired with a Boolean property that is left out of XML and reads or writes
' the same field. A Nothing or empty value is turned into "Off" whenever it is read through the
' Boolean view. Copy duplicates the four strings, and Equals compares them in order and stops at
' the first difference.
Namespace AdminSetting.Network.Parameter
''' -----------------------------------------------------------------------------
''' Class    : Device.AdminSetting.Network.Parameter.CVerificationStrengthOffCN
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' Verification Strength NFC クラス
''' </summary>
''' <remarks>
''' </remarks>
<System.Xml.Serialization.XmlType(TypeName:="VerificationStrengthOffCN")> _
Public Class CVerificationStrengthOffCN

    ''' <summary>NFC定数</summary>
    Public Const COMMON_ON As String = "On"
    ''' <summary>
    ''' The Boolean properties write only these two values, while the string properties accept any
    ''' text.
    ''' </summary>
    Public Const COMMON_OFF As String = "Off"

    ''' <summary>Verification Strength NFC</summary>
    Private myExpirationDate As String
    ''' <summary>Verification Strength NFC</summary>
    Public Property ExpirationDate() As String
        Get
            Return Me.myExpirationDate
        End Get
        Set(ByVal Value As String)
            Me.myExpirationDate = Value
        End Set
    End Property


    ''' <summary>Verification Strength NFC</summary>
    Private myKeyDirections As String
    ''' <summary>Verification Strength NFC</summary>
    Public Property KeyDirections() As String
        Get
            Return Me.myKeyDirections
        End Get
        Set(ByVal Value As String)
            Me.myKeyDirections = Value
        End Set
    End Property


    ''' <summary>Verification Strength NFC</summary>
    Private myChain As String
    ''' <summary>Verification Strength NFC</summary>
    Public Property Chain() As String
        Get
            Return Me.myChain
        End Get
        Set(ByVal Value As String)
            Me.myChain = Value
        End Set
    End Property


    ''' <summary>Verification Strength NFC</summary>
    Private myLapseConfirmation As String
    ''' <summary>Verification Strength NFC</summary>
    Public Property LapseConfirmation() As String
        Get
            Return Me.myLapseConfirmation
        End Get
        Set(ByVal Value As String)
            Me.myLapseConfirmation = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Sub New()
        ' XmlSerializer builds instances here, so options missing from the XML keep these
        ' defaults, and only ExpirationDate starts on.
        Me.myExpirationDate = COMMON_ON    'デフォルト値は常にON
        Me.myKeyDirections = COMMON_OFF    'デフォルト値は常にOFF
        Me.myChain = COMMON_OFF    'デフォルト値は常にOFF
        Me.myLapseConfirmation = COMMON_OFF    'デフォルト値は常にOFF
    End Sub

    ''' <summary>
    ''' インスタンスの複製を作成します
    ''' </summary>
    ''' <returns>複製されたインスタンス</returns>
    ''' <remarks>
    ''' インスタンスの複製を作成します。
    ''' </remarks>
    Public Function Copy() As CVerificationStrengthOffCN
        Dim obj As New CVerificationStrengthOffCN

        ' Copying string references is enough for an independent copy, since strings are
        ' immutable.
        obj.ExpirationDate = Me.ExpirationDate
        obj.KeyDirections = Me.KeyDirections
        obj.Chain = Me.Chain
        obj.LapseConfirmation = Me.LapseConfirmation

        Return obj
    End Function

    ''' <summary>
    ''' インスタンスの内容が等しいかどうか調べる
    ''' </summary>
    ''' <param name="objInfo">このクラスのインスタンス</param>
    ''' <returns>等しい場合：True; 等しくない場合：False</returns>
    ''' <remarks>
    ''' インスタンスの内容が等しいかどうか調べる
    ''' </remarks>
    Public Overloads Function Equals(ByVal objInfo As CVerificationStrengthOffCN) As Boolean
        With objInfo
            ' objInfo and this instance's four strings must not be Nothing, and every comparison
            ' is ordinal and case-sensitive.
            If Not Me.ExpirationDate.Equals(.ExpirationDate) Then
                Return False
            ElseIf Not Me.KeyDirections.Equals(.KeyDirections) Then
                Return False
            ElseIf Not Me.Chain.Equals(.Chain) Then
                Return False
            ElseIf Not Me.LapseConfirmation.Equals(.LapseConfirmation) Then
                Return False

            Else
                Return True
            End If
        End With
    End Function

    ''' <summary>
    ''' ExpirationDate の有効／無効を設定する
    ''' </summary>
    ''' <returns>ExpirationDateの有効／無効</returns>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsExpirationDate() As Boolean
        Get
            ' Nothing or "" is turned into "Off" before the test, unlike this option's constructor
            ' default of "On". A new object reads True, but after ExpirationDate is set to "" the
            ' getter returns False and the field holds "Off".
            If Me.myExpirationDate = Nothing OrElse Me.myExpirationDate.Length = 0 Then
                'データが無ければ、デフォルト値の設定
                Me.myExpirationDate = CVerificationStrengthOffCN.COMMON_OFF
            End If

            ' Only the exact, case-sensitive "On" gives True. Other non-empty text gives False and
            ' is left as it is.
            If Me.myExpirationDate.Equals(CVerificationStrengthOffCN.COMMON_ON) = True Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' This setter writes only "On" or "Off".
            If Value = True Then
                Me.myExpirationDate = CVerificationStrengthOffCN.COMMON_ON
            Else
                Me.myExpirationDate = CVerificationStrengthOffCN.COMMON_OFF
            End If
        End Set
    End Property
    ''' <summary>
    ''' KeyDirections の有効／無効を設定する
    ''' </summary>
    ''' <returns>KeyDirectionsの有効／無効</returns>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsKeyDirections() As Boolean
        Get
            ' Same fallback as IsExpirationDate: an empty value becomes "Off" on read, which
            ' matches this option's constructor default.
            If Me.myKeyDirections = Nothing OrElse Me.myKeyDirections.Length = 0 Then
                'データが無ければ、デフォルト値の設定
                Me.myKeyDirections = CVerificationStrengthOffCN.COMMON_OFF
            End If

            If Me.myKeyDirections.Equals(CVerificationStrengthOffCN.COMMON_ON) = True Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                Me.myKeyDirections = CVerificationStrengthOffCN.COMMON_ON
            Else
                Me.myKeyDirections = CVerificationStrengthOffCN.COMMON_OFF
            End If
        End Set
    End Property
    ''' <summary>
    ''' Chain の有効／無効を設定する
    ''' </summary>
    ''' <returns>Chainの有効／無効</returns>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsChain() As Boolean
        Get
            ' An empty Chain becomes "Off" on read, the same as its constructor default, so a
            ' cleared value and a new object read alike.
            If Me.myChain = Nothing OrElse Me.myChain.Length = 0 Then
                'データが無ければ、デフォルト値の設定
                Me.myChain = CVerificationStrengthOffCN.COMMON_OFF
            End If

            If Me.myChain.Equals(CVerificationStrengthOffCN.COMMON_ON) = True Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                Me.myChain = CVerificationStrengthOffCN.COMMON_ON
            Else
                Me.myChain = CVerificationStrengthOffCN.COMMON_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' LapseConfirmation の有効／無効を設定する
    ''' </summary>
    ''' <returns>LapseConfirmationの有効／無効</returns>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsLapseConfirmation() As Boolean
        Get
            ' An empty LapseConfirmation is likewise turned into "Off" on read, which changes what
            ' the string property serializes afterwards.
            If Me.myLapseConfirmation = Nothing OrElse Me.myLapseConfirmation.Length = 0 Then
                'データが無ければ、デフォルト値の設定
                Me.myLapseConfirmation = CVerificationStrengthOffCN.COMMON_OFF
            End If

            If Me.myLapseConfirmation.Equals(CVerificationStrengthOffCN.COMMON_ON) = True Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                Me.myLapseConfirmation = CVerificationStrengthOffCN.COMMON_ON
            Else
                Me.myLapseConfirmation = CVerificationStrengthOffCN.COMMON_OFF
            End If
        End Set
    End Property


End Class
End Namespace
