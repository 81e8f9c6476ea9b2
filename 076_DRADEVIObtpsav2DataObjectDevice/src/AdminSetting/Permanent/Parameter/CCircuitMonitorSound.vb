' Holds the line monitor sound setting: an on/off switch kept as "True"/"False" text and a volume
' kept as unparsed text. A Boolean view of the switch, excluded from XML, converts with CBool and
' CStr. Copy and Equals work on the raw strings.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 回線モニター音クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CCircuitMonitorSound
        ''' <summary>
        ''' 回線モニター音設定
        ''' </summary>
        ''' <remarks></remarks>
        Dim myEnable As String
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' 音量設定
        ''' </summary>
        ''' <remarks></remarks>
        Dim myVolume As String
        Public Property Volume() As String
            Get
                Return myVolume
            End Get
            Set(ByVal Value As String)
                myVolume = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Enable starts as "False", so IsEnable reads False. The volume starts empty and is
            ' never parsed in this class.
            myEnable = "False"
            myVolume = ""
        End Sub

        ''' <summary>
        ''' コピー生成<br/>
        ''' 内容を複製したインスタンスを生成する
        ''' </summary>
        ''' <returns>生成されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCircuitMonitorSound
            Dim objInfo As New CCircuitMonitorSound()
            With objInfo
                .Enable = Enable
                .Volume = Volume
            End With

            Return (objInfo)
        End Function

        ''' <summary>
        ''' 同一性評価<br/>
        ''' 引数のインスタンスと内容について同一かを評価する
        ''' </summary>
        ''' <param name="objInfo">評価対象のインスタンス</param>
        ''' <returns>評価結果</returns>
        ''' <remarks></remarks>
        Public Function [Equals](ByVal objInfo As CCircuitMonitorSound) As Boolean
            ' Compares Enable and then Volume with case-sensitive String.Equals, so "false" and
            ' "False" differ even though both read as False through IsEnable. objInfo must not be
            ' Nothing.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return (False)
                End If
                If Me.Volume.Equals(.Volume) = False Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True"/"False" in any case as well as numeric text, so "1" gives
                ' True and "0" gives False. Empty or other text throws InvalidCastException.
                Return (CBool(myEnable))
            End Get
            Set(ByVal Value As Boolean)
                ' CStr writes "True" or "False", the same form the constructor uses.
                myEnable = CStr(Value)
            End Set
        End Property

    End Class
End Namespace
