' Defines a fax line setting that wraps one network setting, and that network setting, which holds
' a signal detection mode stored as text. The outer class copies and compares by calling the inner
' class's Copy and Equals, and the inner class copies and compares its single string. A new
' network setting starts with the mode "Number", and the other named mode is "Time".
Imports System

Namespace AdminSetting.Permanent

    ''' <summary>Fax FAX Line Setting</summary>
    Public Class CFaxLineSetting

#Region "Member Variable"
        ''' <summary>
        ''' Created at declaration, so a new line setting already carries a network setting whose
        ''' mode is "Number".
        ''' </summary>
        Private myNetworkSetting As New CFaxLineNetworkSetting()
#End Region

#Region "Property"
        ''' <summary>Fax FAX Line Setting - Network Setting</summary>
        Public Property NetworkSetting() As CFaxLineNetworkSetting
            Get
                Return myNetworkSetting
            End Get
            Set(ByVal Value As CFaxLineNetworkSetting)
                myNetworkSetting = Value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' コピーを作成
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Overloads Function Copy() As CFaxLineSetting
            Dim objInfo As New CFaxLineSetting()
            With objInfo
                ' Calls the inner Copy, which builds a new CFaxLineNetworkSetting and carries the
                ' mode string across.
                .NetworkSetting = Me.NetworkSetting.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' 同値かを判断する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>判断結果[True:同値/False:非同値]</returns>
        Public Overloads Function Equals(ByVal objInfo As CFaxLineSetting) As Boolean
            With objInfo

                ' Outer equality is exactly inner equality: two line settings are equal when their
                ' signal detection modes match.
                If Me.NetworkSetting.Equals(.NetworkSetting) = False Then _
                   Return False

            End With
            Return True
        End Function
#End Region

    End Class

    ''' <summary>
    ''' CFaxLineNetworkSetting（クラス）
    ''' </summary>
    Public Class CFaxLineNetworkSetting

#Region "Constants"
        ''' <summary>Signal Detection Mode - Number</summary>
        Public Const SignalDetectionMode_Number As String = "Number"
        ''' <summary>Signal Detection Mode - Time</summary>
        Public Const SignalDetectionMode_Time As String = "Time"
#End Region

#Region "Member Variable"
        ''' <summary>
        ''' Set to "Number" by the constructor. The setter stores any text, including Nothing or
        ''' values other than the two constants.
        ''' </summary>
        Private mySignalDetectionMode As String
#End Region

#Region "Property"
        ''' <summary>
        ''' プロパティ名称：SignalDetectionMode
        ''' </summary>
        Public Property SignalDetectionMode() As String
            Get
                Return mySignalDetectionMode
            End Get
            Set(ByVal value As String)
                mySignalDetectionMode = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' インスタンスを作成します。
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ' The default is set through the property, so every instance, including the one built
            ' inside Copy, starts at "Number" before any value is copied over it.
            Me.SignalDetectionMode = CFaxLineNetworkSetting.SignalDetectionMode_Number    'Signal Detection Mode 初期値：Number
        End Sub

        ''' <summary>
        ''' コピーを作成
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Overloads Function Copy() As CFaxLineNetworkSetting
            Dim objInfo As New CFaxLineNetworkSetting()
            With objInfo
                .SignalDetectionMode = Me.SignalDetectionMode   'Signal Detection Mode
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' 同値かを判断する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>判断結果[True:同値/False:非同値]</returns>
        Public Overloads Function Equals(ByVal objInfo As CFaxLineNetworkSetting) As Boolean
            With objInfo

                ' This is an ordinal, case-sensitive comparison, so "time" and "Time" count as
                ' different. The mode on this instance must not be Nothing, because Equals is
                ' called on it.
                If Me.SignalDetectionMode.Equals(.SignalDetectionMode) = False Then Return False

            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
