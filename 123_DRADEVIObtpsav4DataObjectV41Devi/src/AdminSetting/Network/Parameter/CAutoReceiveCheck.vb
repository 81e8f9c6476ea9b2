' Holds an automatic receive-check setting: an On/Off switch and a polling interval, both kept as
' strings for XML. The constructor defaults to On with an interval of "15". Copy duplicates both
' strings, and Equals compares them with ordinal comparison. IsEnable is an XmlIgnore Boolean view
' of the switch.
Namespace AdminSetting.Network.Parameter
    <System.Xml.Serialization.XmlType(TypeName:="AutoReceiveCheck")> _
    Public Class CAutoReceiveCheck
        Private myEnable As String
        ''' <summary>
        ''' The interval is kept as text, and nothing here checks that it is numeric.
        ''' </summary>
        Private myPollingInterval As String

        ''' <summary>
        ''' The IsEnable setter writes only these two values.
        ''' </summary>
        Private Const Enable_On As String = "On"
        Private Const Enable_Off As String = "Off"

        ''' <summary>
        ''' Enable プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks>XMLへの出力時にSystem.String形式で出力します</remarks>
        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' PollingInterval プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値</returns>
        ''' <remarks>XMLへの出力時にSystem.String形式で出力します</remarks>
        Public Property PollingInterval() As String
            Get
                Return (myPollingInterval)
            End Get

            Set(ByVal Value As String)
                myPollingInterval = Value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクト生成
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' A new object starts enabled, with an interval of "15".
            myEnable = Enable_On
            myPollingInterval = "15"
        End Sub

        ''' <summary>
        ''' コピー生成
        ''' </summary>
        ''' <returns>生成オブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAutoReceiveCheck
            Dim objInfo As CAutoReceiveCheck = New CAutoReceiveCheck()

            With objInfo
                .Enable = Me.Enable
                .PollingInterval = Me.PollingInterval
            End With

            Return (objInfo)
        End Function

        ''' <summary>
        ''' オブジェクト比較関数
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果(True:等しい,False:異なる)</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAutoReceiveCheck) As Boolean
            With objInfo
                ' objInfo must not be Nothing. The comparison is ordinal, so "On" and "on" differ.
                If Not Me.Enable.Equals(.Enable) Then
                    Return (False)
                End If
                If Not Me.PollingInterval.Equals(.PollingInterval) Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function

        ''' <summary>
        ''' Enable プロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns>プロパティ値(True:有効,False:無効)</returns>
        ''' <remarks>プロパティ値の内部データはSystem.String形式で保持します</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only exactly "On" reads as enabled, so "on", "" and "True" all give False.
                ' CWebDavSetting is the other way round: there, anything but "Off" counts as
                ' enabled.
                If myEnable = Enable_On Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only "On" or "Off", which the getter reads back as True and False.
                If Value = True Then
                    myEnable = Enable_On
                Else
                    myEnable = Enable_Off
                End If
            End Set
        End Property

    End Class

End Namespace
