' Holds the lunch-time setting: an on/off flag stored as text, plus on and off times held as
' CCommonTimeAccessValue objects. The flag reaches the XML only through the Enable text, and
' IsEnable converts it to and from Boolean. Copy and Equals cover all three parts and pass the two
' times to their own Copy and Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' ランチタイム設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CLunchTime
        Private myEnable As String
        Private myOnTime As CCommonTimeAccessValue
        Private myOffTime As CCommonTimeAccessValue

        ''' <summary>
        ''' ランチタイム(True/False)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' On設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property OnTime() As CCommonTimeAccessValue
            Get
                Return Me.myOnTime
            End Get
            Set(ByVal Value As CCommonTimeAccessValue)
                Me.myOnTime = Value
            End Set
        End Property

        ''' <summary>
        ''' Off設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property OffTime() As CCommonTimeAccessValue
            Get
                Return Me.myOffTime
            End Get
            Set(ByVal Value As CCommonTimeAccessValue)
                Me.myOffTime = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The flag defaults to "False" so that IsEnable can convert it from the start. Both
            ' times are created here because Copy and Equals call into them without checking for
            ' Nothing.
            Me.myEnable = "False"
            Me.myOnTime = New CCommonTimeAccessValue
            Me.myOffTime = New CCommonTimeAccessValue
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CLunchTime

            Dim sendObj As New CLunchTime

            With sendObj
                .Enable = Me.Enable
                ' Unlike Enable, the times are not assigned directly; each one is passed through
                ' its own Copy.
                .OnTime = Me.OnTime.Copy
                .OffTime = Me.OffTime.Copy
            End With

            Return sendObj

        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CLunchTime) As Boolean

            With objInfo

                ' Enable is compared ordinally as text. So "True" and "true" differ here, even
                ' though IsEnable reads both as True.
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.OnTime.Equals(.OnTime) Then Return False
                If Not Me.OffTime.Equals(.OffTime) Then Return False

            End With

            Return True

        End Function

        ''' <summary>
        ''' ランチタイム DataObject格納用
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' This property is XmlIgnore, so only the Enable text is serialized. CBool accepts
                ' "True" or "False" in any case, and also numeric text such as "1". Any other text
                ' in Enable makes this getter throw InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr writes back "True" or "False", the same spelling the constructor uses.
                Me.myEnable = CStr(Value)
            End Set
        End Property

    End Class
End Namespace
