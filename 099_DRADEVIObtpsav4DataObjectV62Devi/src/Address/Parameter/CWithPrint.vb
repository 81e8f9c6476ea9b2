' Holds one On/Off switch for printing at the same time, and is serialized to XML as the WithPrint
' type. The switch is stored as the text "On" or "Off" in Enable. IsEnable, which XML ignores,
' converts it to and from a Boolean. The constructor and SetDefault both set it to "Off", and Copy
' and Equals work on the string.
Imports System.Xml.Serialization
Namespace Address.Parameter
    ''' <summary>
    ''' 印刷同時設定
    ''' </summary>
    ''' <remarks>ファクトリークライアント連携用フラグ構造体</remarks>
    <XmlType(TypeName:="WithPrint")> _
    Public Class CWithPrint
        ''' <summary>
        ''' The field has no initializer, but the constructor assigns "Off" at once, so a new
        ''' instance never exposes Nothing.
        ''' </summary>
        Private myEnable As String
        Public Const ComOnOffEnabledOff As String = "Off"
        Public Const ComOnOffEnabledOn As String = "On"

        ''' <summary>
        ''' 通常 On/Off
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>PageScopeWebTool用駆動フラグ</remarks>
        Public Property Enable() As String
            Set(ByVal value As String)
                myEnable = value
            End Set
            Get
                Return myEnable
            End Get
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myEnable = ComOnOffEnabledOff
        End Sub
        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWithPrint
            ' The new instance starts at "Off" and is then overwritten with this instance's raw
            ' text, even if that text is something other than "On" or "Off".
            Dim wTarget As CWithPrint = New CWithPrint()

            With wTarget
                .Enable = Me.Enable
            End With

            Return wTarget
        End Function
        ''' <summary>
        ''' 等しいかチェック
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWithPrint) As Boolean
            ' objInfo must not be Nothing. The two Enable strings are compared ordinally, so "on"
            ' and "On" count as different.
            Dim wOtherPart As CWithPrint = objInfo

            If Not (Me.Enable.Equals(wOtherPart.Enable)) Then
                Return (False)
            End If

            wOtherPart = Nothing

            Return (True)
        End Function
        ''' <summary>
        ''' 規定値を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            myEnable = ComOnOffEnabledOff
        End Sub
        ''' <summary>
        ''' ON/OFF
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact text "On" gives True. Anything else, including Nothing, gives
                ' False.
                If myEnable = ComOnOffEnabledOn Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myEnable = ComOnOffEnabledOn
                Else
                    myEnable = ComOnOffEnabledOff
                End If
            End Set
        End Property
    End Class

End Namespace
