' Holds the on/off state of ten card types as strings for XML serialization and offers a matching
' Boolean view of each. The string properties are what XmlSerializer writes and reads. The Enable*
' properties carry XmlIgnore and only translate between the two forms, writing "On" or "Off" into
' the same backing field that the string property exposes. A freshly built object has every field
' empty, and each Boolean view reads that as False without altering it. Copy and Equals walk the
' ten string values in one fixed order, so a new card type must be added to the fields,
' constructor, Copy, Equals and a Boolean view together.
Option Strict On
Imports System.Xml.Serialization


Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' 有効/無効にする種類
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CEnableCardType

#Region "定数"
        ''' <summary>
        ''' Only this exact text makes a Boolean view return True; the case-insensitive check
        ''' applies to FelicaPrivate alone. The setters write only these two constants, never other
        ''' spellings.
        ''' </summary>
        Private Const FUNC_COMMON_ON As String = "On"
        Private Const FUNC_COMMON_OFF As String = "Off"
#End Region

#Region "変数"

        ''' <summary>
        ''' Each field backs both a string property and an Enable* property, so a value written
        ''' through either one is seen by the other.
        ''' </summary>
        Private myFelica As String
        Private myMifare As String
        Private myHid As String
        Private myMifarePid As String
        Private myLegicPid As String
        Private mySsfc As String
        Private myFcfGeneral As String
        Private myFcfCampus As String
        Private myHidiClass As String
        Private myFelicaPrivate As String

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' Felicaカード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Felica() As String
            Get
                Return Me.myFelica
            End Get
            Set(ByVal value As String)
                Me.myFelica = value
            End Set
        End Property
        ''' <summary>
        ''' Mifareカード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Mifare() As String
            Get
                Return Me.myMifare
            End Get
            Set(ByVal value As String)
                Me.myMifare = value
            End Set
        End Property
        ''' <summary>
        ''' HIDカード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Hid() As String
            Get
                Return Me.myHid
            End Get
            Set(ByVal value As String)
                Me.myHid = value
            End Set
        End Property
        ''' <summary>
        ''' PID携帯端末認証(MIFARE)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MifarePid() As String
            Get
                Return Me.myMifarePid
            End Get
            Set(ByVal value As String)
                Me.myMifarePid = value
            End Set
        End Property
        ''' <summary>
        ''' PID携帯端末認証(LEGIC)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LegicPid() As String
            Get
                Return Me.myLegicPid
            End Get
            Set(ByVal value As String)
                Me.myLegicPid = value
            End Set
        End Property
        ''' <summary>
        ''' SSFCリーダー
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Ssfc() As String
            Get
                Return Me.mySsfc
            End Get
            Set(ByVal value As String)
                Me.mySsfc = value
            End Set
        End Property
        ''' <summary>
        ''' FCF(GENERAL)カード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FcfGeneral() As String
            Get
                Return Me.myFcfGeneral
            End Get
            Set(ByVal value As String)
                Me.myFcfGeneral = value
            End Set
        End Property
        ''' <summary>
        ''' FCF(CAMPUS)カード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FcfCampus() As String
            Get
                Return Me.myFcfCampus
            End Get
            Set(ByVal value As String)
                Me.myFcfCampus = value
            End Set
        End Property
        ''' <summary>
        ''' HID iClassカード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property HidIClass() As String
            Get
                Return Me.myHidiClass
            End Get
            Set(ByVal value As String)
                Me.myHidiClass = value
            End Set
        End Property
        ''' <summary>
        ''' FeliCa Private (C4001)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FelicaPrivate() As String
            Get
                Return Me.myFelicaPrivate
            End Get
            Set(ByVal value As String)
                Me.myFelicaPrivate = value
            End Set
        End Property
#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' Empty text is neither "On" nor "Off". It means no value has been set, reads as False
            ' in every Boolean view, and is kept distinct from "Off" by Equals.
            Me.myFelica = ""
            Me.myMifare = ""
            Me.myHid = ""
            Me.myMifarePid = ""
            Me.myLegicPid = ""
            Me.mySsfc = ""
            Me.myFcfGeneral = ""
            Me.myFcfCampus = ""
            Me.myHidiClass = ""
            Me.myFelicaPrivate = ""

        End Sub

#End Region

        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns>ディープコピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEnableCardType

            ' Copy goes through the string properties, not the Boolean ones, so an empty value
            ' stays empty in the copy instead of becoming "Off".
            Dim cloneInstance As New CEnableCardType

            With cloneInstance

                .Felica = Me.Felica
                .Mifare = Me.Mifare
                .Hid = Me.Hid
                .MifarePid = Me.MifarePid
                .LegicPid = Me.LegicPid
                .Ssfc = Me.Ssfc
                .FcfGeneral = Me.FcfGeneral
                .FcfCampus = Me.FcfCampus
                .HidIClass = Me.HidIClass
                .FelicaPrivate = Me.FelicaPrivate

            End With

            Return cloneInstance

        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CEnableCardType) As Boolean

            ' The checks run in declaration order and stop at the first difference, using ordinal,
            ' case-sensitive comparison. Because the raw strings are compared, "on" and "On"
            ' differ here even though EnableFelicaPrivate reads both as True. Likewise an empty
            ' field differs from "Off" although both read as False. A Nothing argument, or any of
            ' these ten properties set to Nothing, raises NullReferenceException.
            With objInfo

                If Not Me.Felica.Equals(.Felica) Then Return False
                If Not Me.Mifare.Equals(.Mifare) Then Return False
                If Not Me.Hid.Equals(.Hid) Then Return False
                If Not Me.MifarePid.Equals(.MifarePid) Then Return False
                If Not Me.LegicPid.Equals(.LegicPid) Then Return False
                If Not Me.Ssfc.Equals(.Ssfc) Then Return False
                If Not Me.FcfGeneral.Equals(.FcfGeneral) Then Return False
                If Not Me.FcfCampus.Equals(.FcfCampus) Then Return False
                If Not Me.HidIClass.Equals(.HidIClass) Then Return False
                If Not Me.FelicaPrivate.Equals(.FelicaPrivate) Then Return False
            End With

            Return True

        End Function

        ''' <summary>
        ''' Felicaカードを有効/無効にする
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property EnableFelica() As Boolean
            Get
                ' This is an exact, case-sensitive match: "On" gives True, while "on", "Off" and
                ' the empty default give False. If Felica was set to Nothing, this call raises
                ' NullReferenceException.
                If Me.myFelica.Equals(FUNC_COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writing False stores "Off", not empty text. After EnableFelica = False, an
                ' object built by New no longer Equals a fresh one, although EnableFelica still
                ' reads False on both.
                If value Then
                    Me.myFelica = FUNC_COMMON_ON
                Else
                    Me.myFelica = FUNC_COMMON_OFF
                End If

            End Set
        End Property
        ''' <summary>
        ''' Mifareカードを有効/無効にする
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property EnableMifare() As Boolean
            Get
                ' A stored Mifare value of "ON" reads as False here, because only the exact
                ' constant counts.
                If Me.myMifare.Equals(FUNC_COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' The setter ignores the old value, so setting True on a field that already holds
                ' "On" leaves it unchanged and Equals still holds.
                If value Then
                    Me.myMifare = FUNC_COMMON_ON
                Else
                    Me.myMifare = FUNC_COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' HIDカードを有効/無効にする
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property EnableHid() As Boolean
            Get
                ' Any text other than "On", such as "Enabled" or "1", reads as False, and the
                ' stored text is not corrected.
                If Me.myHid.Equals(FUNC_COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myHid = FUNC_COMMON_ON
                Else
                    Me.myHid = FUNC_COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' PID携帯端末認証(MIFARE)を有効/無効にする
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property EnableMifarePid() As Boolean
            Get
                ' The MifarePid string is read as it is; a Nothing value raises
                ' NullReferenceException before any comparison.
                If Me.myMifarePid.Equals(FUNC_COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myMifarePid = FUNC_COMMON_ON
                Else
                    Me.myMifarePid = FUNC_COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        '''  PID携帯端末認証(LEGIC)を有効/無効にする
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property EnableLegicPid() As Boolean
            Get
                ' A LegicPid received as "Off" and an untouched empty one both return False here,
                ' but they are not equal for Equals.
                If Me.myLegicPid.Equals(FUNC_COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myLegicPid = FUNC_COMMON_ON
                Else
                    Me.myLegicPid = FUNC_COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' SSFCリーダーを有効/無効にする
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property EnableSsfc() As Boolean
            Get
                ' This view and the Ssfc string stay in step because they share one field: Ssfc =
                ' "On" makes this return True.
                If Me.mySsfc.Equals(FUNC_COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.mySsfc = FUNC_COMMON_ON
                Else
                    Me.mySsfc = FUNC_COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' FCF(GENERAL)カードを有効/無効にする
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property EnableFcfGeneral() As Boolean
            Get
                ' FcfGeneral follows the same exact-match rule, so "On " with a trailing space
                ' reads as False.
                If Me.myFcfGeneral.Equals(FUNC_COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myFcfGeneral = FUNC_COMMON_ON
                Else
                    Me.myFcfGeneral = FUNC_COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' FCF(CAMPUS)カードを有効/無効にする
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property EnableFcfCampus() As Boolean
            Get
                ' Reading never writes, so calling this getter does not change what Copy, Equals
                ' or serialization see.
                If Me.myFcfCampus.Equals(FUNC_COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myFcfCampus = FUNC_COMMON_ON
                Else
                    Me.myFcfCampus = FUNC_COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' HID iClassカードを有効/無効にする
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property EnableHidiClass() As Boolean
            Get
                ' The field is myHidiClass, which is exposed as the string property HidIClass.
                ' Both names refer to the same state.
                If Me.myHidiClass.Equals(FUNC_COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myHidiClass = FUNC_COMMON_ON
                Else
                    Me.myHidiClass = FUNC_COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' FeliCa Privateを有効/無効にする
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property EnableFelicaPrivate() As Boolean
            Get
                ' An empty or Nothing field reads as False and is left as it is, so reading this
                ' property does not change the serialized text or the result of Equals.
                If Me.myFelicaPrivate Is Nothing OrElse Me.myFelicaPrivate.Length = 0 Then Return False
                ' ToUpper on both sides makes this check case-insensitive, so "on" and "oN" read
                ' as True, unlike the other Enable* views. "Off" becomes "OFF" and returns False.
                If Me.myFelicaPrivate.ToUpper.Equals(FUNC_COMMON_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes the canonical "On" or "Off". Reading a stored "on" as True and
                ' writing True back changes the text to "On", and Equals then sees it as different
                ' from an untouched copy.
                If value Then
                    Me.myFelicaPrivate = FUNC_COMMON_ON
                Else
                    Me.myFelicaPrivate = FUNC_COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
