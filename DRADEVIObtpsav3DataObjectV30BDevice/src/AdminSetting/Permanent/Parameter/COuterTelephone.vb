' Holds two outside-line telephone settings as text for XML serialization: a sound value and a
' call time. The sound value can also be read and written as a Boolean through IsSound. The
' CallTime_* constants supply preset call-time values, but nothing enforces them. The constructor
' stores False into the sound string and picks the 20-second constant. Copy rebuilds an instance
' from the two string properties, and Equals compares sound, then call time. IsSound is marked
' XmlIgnore, so only the string form reaches the XML, and the Boolean view is worked out from that
' text on each read.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    ' ************************************************************************************************
    ''' <summary>
    ''' 外線電話パラメータ
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ' ************************************************************************************************
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class COuterTelephone

#Region "フィールド定義"
        ' *******************************************************************************************
        ' * クラス名      ： DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.COuterTelephone
        ' * メンバーフィールド(1) ：  Private mySound As String
        ' *******************************************************************************************
        ' 外線電話での通話音量
        Private mySound As String

        ' *******************************************************************************************
        ' * クラス名      ： DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.COuterTelephone
        ' * メンバーフィールド(2) ：  Private myCallTime As String
        ' *******************************************************************************************
        ' 通話時間
        Private myCallTime As String
#End Region

#Region "定数定義"
        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.COuterTelephone
        ' * 定数(1) ：  Const CallTime_5sec As String
        ' *******************************************************************************************
        Public Const CallTime_5sec As String = "5"
        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.COuterTelephone
        ' * 定数(2) ：  Const CallTime_10sec As String
        ' *******************************************************************************************
        Public Const CallTime_10sec As String = "10"
        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.COuterTelephone
        ' * 定数(3) ：  Const CallTime_15sec As String
        ' *******************************************************************************************
        Public Const CallTime_15sec As String = "15"
        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.COuterTelephone
        ' * 定数(4) ：  Const CallTime_20sec As String
        ' *******************************************************************************************
        Public Const CallTime_20sec As String = "20"
        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.COuterTelephone
        ' * 定数(5) ：  Const CallTime_25sec As String
        ' *******************************************************************************************
        Public Const CallTime_25sec As String = "25"
        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.COuterTelephone
        ' * 定数(6) ：  Const CallTime_30sec As String
        ' *******************************************************************************************
        Public Const CallTime_30sec As String = "30"
        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.COuterTelephone
        ' * 定数(7) ：  Const CallTime_60sec As String
        ' *******************************************************************************************
        Public Const CallTime_60sec As String = "60"
        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.COuterTelephone
        ' * 定数(8) ：  Const CallTime_90sec As String
        ' *******************************************************************************************
        Public Const CallTime_90sec As String = "90"
        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.COuterTelephone
        ' * 定数(9) ：  Const CallTime_120sec As String
        ' *******************************************************************************************
        Public Const CallTime_120sec As String = "120"
        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.COuterTelephone
        ' * 定数(10) ：  Const CallTime_150sec As String
        ' *******************************************************************************************
        Public Const CallTime_150sec As String = "150"
        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.COuterTelephone
        ' * 定数(11) ：  Const CallTime_180sec As String
        ' *******************************************************************************************
        Public Const CallTime_180sec As String = "180"
        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.COuterTelephone
        ' * 定数(12) ：  Const CallTime_210sec As String
        ' *******************************************************************************************
        Public Const CallTime_210sec As String = "210"
        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.COuterTelephone
        ' * 定数(13) ：  Const CallTime_240sec As String
        ' *******************************************************************************************
        Public Const CallTime_240sec As String = "240"
#End Region

#Region "プロパティ定義"
        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.COuterTelephone
        ' * プロパティ名   ：  Sound
        ' *******************************************************************************************
        ' <summary>
        ' Sound にアクセスします。
        ' </summary>
        Public Property Sound() As String
            Set(ByVal Value As String)
                ' Takes any text. IsSound reads this same field, so IsSound stays readable only
                ' while the text is something VB can convert to Boolean, such as "True", "False"
                ' or a number.
                Me.mySound = Value
            End Set
            Get
                ' Returns the stored text unchanged, including the "True" or "False" text written
                ' through IsSound.
                Return Me.mySound
            End Get
        End Property

        ' <summary>
        ' Sound にアクセスします.
        ' </summary>
        <XmlIgnore()> Public Property IsSound() As Boolean
            Set(ByVal Value As Boolean)
                ' Writing a Boolean into the String field relies on VB's implicit conversion,
                ' which stores "True" or "False". Sound then returns that text, and that text is
                ' what gets serialized.
                Me.mySound = Value
            End Set
            Get
                ' Converts the stored text back to Boolean on every read: "True" gives True,
                ' "False" gives False, and text VB cannot convert, such as "abc", raises
                ' InvalidCastException.
                Return Me.mySound
            End Get
        End Property

        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.COuterTelephone
        ' * プロパティ名   ：  CallTime
        ' *******************************************************************************************
        ' <summary>
        ' CallTime にアクセスします。
        ' </summary>
        Public Property CallTime() As String
            Set(ByVal Value As String)
                ' No check that the value is one of the CallTime_* constants: any text is kept as
                ' is. Equals compares it as text, so "020" and "20" differ.
                Me.myCallTime = Value
            End Set
            Get
                ' Returns whatever text was stored, which may lie outside the CallTime_* preset
                ' values.
                Return Me.myCallTime
            End Get
        End Property
#End Region

#Region "コンストラクター"
        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.COuterTelephone
        ' * コンストラクター ：  Public Sub New()
        ' *******************************************************************************************
        ' <summary>
        ' プロパティの初期化
        ' </summary>
        Public Sub New()
            ' False is converted to the text "False" when stored, so a new object serializes Sound
            ' as "False" and IsSound reads back False.
            Me.mySound = False
            ' The default call time is CallTime_20sec, the text "20". XmlSerializer runs this
            ' parameterless constructor before setting properties, so XML without this element
            ' leaves that default in place.
            Me.myCallTime = COuterTelephone.CallTime_20sec

        End Sub
#End Region

#Region "コピー関数"
        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.COuterTelephone
        ' * メソッド名    ：  Public Function Copy() As COuterTelephone
        ' *******************************************************************************************
        Public Function Copy() As COuterTelephone
            ' The new instance already holds the constructor defaults, and both are overwritten
            ' below, so none of those defaults survive in the copy.
            Dim objInfo As New COuterTelephone
            With objInfo
                ' Copying through Sound rather than IsSound moves the raw text, so the copy keeps
                ' it even when it cannot be converted to Boolean.
                .Sound = Me.Sound
                .CallTime = Me.CallTime
            End With
            ' Both fields are immutable strings, so the copy and this object stay independent
            ' after this returns.
            Return objInfo

        End Function
#End Region

#Region "Equalsファンクション"
        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.COuterTelephone
        ' * メソッド名    ：  Public Function Equals(ByVal objInfo As COuterTelephone) As Boolean
        ' *******************************************************************************************
        Public Function Equals(ByVal objInfo As COuterTelephone) As Boolean
            ' objInfo must not be Nothing. This instance's Sound and CallTime must not be Nothing
            ' either, because String.Equals is called on them.
            With objInfo
                ' Sound is compared as text, ordinally and case-sensitively. "True" set through
                ' Sound matches True set through IsSound, while "true" set through Sound does not
                ' match "True".
                If Not Me.Sound.Equals(.Sound) Then
                    Return False
                End If
                ' Checked only after Sound matches; the first difference found decides the result.
                If Not Me.CallTime.Equals(.CallTime) Then
                    Return False
                End If
            End With
            ' Both fields matched as text.
            Return True
        End Function
#End Region

    End Class
End Namespace
