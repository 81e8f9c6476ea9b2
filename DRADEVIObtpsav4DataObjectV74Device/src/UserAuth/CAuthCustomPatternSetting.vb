' Holds a custom authentication pattern setting: a selection object, separate copy and scan
' pattern objects, and an "On"/"Off" flag for EveryUserPatternEnable. The constructor fills every
' member and starts the flag at "Off", so a new instance has no Nothing members. Copy rebuilds
' each sub-object through its own Copy. Equals compares all four members in order and returns
' False at the first mismatch.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports System.Xml.Serialization
Namespace UserAuth

    Public Class CAuthCustomPatternSetting

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' SelectData is written to XML as the element "Select", not under its property name.
        ''' </summary>
        <XmlElement(ElementName:="Select")> Public Property SelectData() As CPatternSettingSelect

        <XmlElement(ElementName:="CopyCustomPattern")> Public Property CopyCustomPattern() As CCustomPatternSetting
        <XmlElement(ElementName:="ScanCustomPattern")> Public Property ScanCustomPattern() As CCustomPatternSetting

        Public Property EveryUserPatternEnable() As String
        Public Sub New()

            Me.SelectData = New CPatternSettingSelect()
            Me.CopyCustomPattern = New CCustomPatternSetting()
            Me.ScanCustomPattern = New CCustomPatternSetting()
            Me.EveryUserPatternEnable = CAuthCustomPatternSetting.COMMON_OFF
        End Sub

        'Copy()メソッド
        '   機能：インスタンスを新規作成しインスタンスのコピー（※値渡し）を行う
        '   引数：None
        '   戻値：CAuthCustomPatternSetting 　作成したインスタンス
        '   備考：
        Public Function Copy() As CAuthCustomPatternSetting
            Dim obj As CAuthCustomPatternSetting = New CAuthCustomPatternSetting()
            obj.SelectData = Me.SelectData.Copy()
            obj.CopyCustomPattern = Me.CopyCustomPattern.Copy()
            obj.ScanCustomPattern = Me.ScanCustomPattern.Copy()
            obj.EveryUserPatternEnable = Me.EveryUserPatternEnable

            Return obj
        End Function

        Public Function Equals(ByVal objInfo As CAuthCustomPatternSetting) As Boolean
            ' Runs once as a block of early returns. objInfo and its members must not be Nothing,
            ' and a Nothing EveryUserPatternEnable on this instance makes String.Equals throw.
            While (True)
                If (Me.SelectData.Equals(objInfo.SelectData) = False) Then
                    Return False
                End If

                If (Me.CopyCustomPattern.Equals(objInfo.CopyCustomPattern) = False) Then
                    Return False
                End If

                If (Me.ScanCustomPattern.Equals(objInfo.ScanCustomPattern) = False) Then
                    Return False
                End If

                If (Me.EveryUserPatternEnable.Equals(objInfo.EveryUserPatternEnable) = False) Then
                    Return False
                End If

                Exit While
            End While

            Return True
        End Function

        <XmlIgnore()> Public Property IsEveryUserPatternEnable() As Boolean
            Set(ByVal value As Boolean)
                If value = True Then
                    Me.EveryUserPatternEnable = CAuthCustomPatternSetting.COMMON_ON
                Else
                    Me.EveryUserPatternEnable = CAuthCustomPatternSetting.COMMON_OFF
                End If
            End Set
            Get
                ' The VB = operator treats a Nothing string as empty, so a Nothing flag reads as
                ' False here instead of throwing. Any value not equal to COMMON_ON also reads as
                ' False.
                If (Me.EveryUserPatternEnable = CAuthCustomPatternSetting.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

    End Class


End Namespace
