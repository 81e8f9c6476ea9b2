Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter

    Public Class CMultiLinesCircuitMonitorSound
        ''' <summary>
        ''' Enable holds either "true" or "false" (IsEnable) or "On" or "Off" (IsEnable_OnOff). Each
        ''' wrapper reads only its own form, and IsEnable throws on "On" or "Off".
        ''' </summary>
        Private myEnable As String

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Lower-case "false" still parses with CBool, which ignores case.
            Me.myEnable = CStr(False).ToLower
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As CMultiLinesCircuitMonitorSound
            Dim sendObj As New CMultiLinesCircuitMonitorSound
            With sendObj
                ' The copy is lower-cased, so "On" becomes "on". Equals and IsEnable_OnOff ignore
                ' case, so the copy still compares equal.
                .Enable = Me.Enable.ToLower()
            End With
            Return sendObj
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMultiLinesCircuitMonitorSound) As Boolean
            With objInfo
                ' objInfo and both Enable values must not be Nothing. Letter case is ignored, so
                ' "On" equals "on".
                If Not Me.Enable.ToLower().Equals(.Enable.ToLower()) Then Return False
            End With
            Return True
        End Function

        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = CStr(Value).ToLower()
            End Set
        End Property

        <XmlIgnore()> Public Property IsEnable_OnOff() As Boolean
            Get
                ' Reading this property writes "Off" into an empty Enable, so a get can change the
                ' serialized value.
                If String.IsNullOrEmpty(Me.myEnable) Then Me.myEnable = COMMON_OFF
                If Me.myEnable.ToLower.Equals(COMMON_ON.ToLower) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myEnable = COMMON_ON
                Else
                    Me.myEnable = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
