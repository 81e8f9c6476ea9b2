' Holds the function-licence level switch as "On"/"Off" text plus the level itself as text, and
' XML serialization writes both. IsEnableReferLevel gives a non-serialized Boolean view of the
' switch. A new instance starts enabled at level "0", but SetDefault turns the switch off, so a
' freshly built object and a defaulted one are not equal. Copy and Equals cover both fields.
Option Strict On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth

Namespace UserAuth.Parameter
    '20140924 Mod Start
    ''' <summary>機能許諾レベル</summary>
    <XmlType(TypeName:="ReferLevelSetting")> _
    Public Class CUserReferLevelSetting
        ''' <summary>
        ''' Reads back as False only when it is exactly "Off".
        ''' </summary>
        Private myEnableReferLevel As String
        'Add Start 2008/03/10 for Error: "scanReadWidth : -500"
        ''' <summary>機能許諾レベル</summary>
        Private myReferLevel As String
        'Add End 2008/03/10 

        ''' <summary>機能許諾レベルを設定するか否か</summary>
        ''' <value>設定する(True)/設定しない(False)</value>
        ''' <remarks>機能許諾レベルを設定するか否かの設定を行う</remarks>
        Public Property EnableReferLevel() As String
            Get
                Return myEnableReferLevel
            End Get
            Set(ByVal Value As String)
                myEnableReferLevel = Value
            End Set
        End Property

        'Add Start 2008/03/10 for Error: "scanReadWidth : -500"
        ''' <summary>機能許諾レベル</summary>
        ''' <value>設定するレベル</value>
        ''' <remarks>機能許諾レベルを設定する</remarks>
        Public Property ReferLevel() As String
            Get
                Return myReferLevel
            End Get
            Set(ByVal Value As String)
                myReferLevel = Value
            End Set
        End Property
        'Add End 2008/03/10 

        '''<remarks>コンストラクタ</remarks>
        Public Sub New()
            'Add Start 2008/03/10 for Error: "scanReadWidth : -500"
            myEnableReferLevel = "On"
            ' The level is kept as text, and "0" is both the constructor value and the SetDefault
            ' value.
            myReferLevel = "0"
            'Add End 2008/03/10 
        End Sub

        '''<remarks>コピー機能</remarks>
        Public Function Copy() As CUserReferLevelSetting
            Dim objUserReferLevel As New CUserReferLevelSetting()

            With objUserReferLevel
                .EnableReferLevel = EnableReferLevel()
                ' Strings are immutable, so sharing the reference still gives an independent copy.
                .ReferLevel = ReferLevel()
            End With

            Return objUserReferLevel
        End Function

        '''<summary>オブジェクトの内容比較</summary>
        '''<param name="objInfo">比較対象のオブジェクト</param>
        '''<remarks>内容が同一ならTrue、異なればFalse</remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserReferLevelSetting) As Boolean
            With objInfo
                ' The level is compared as case-sensitive text, so "0" and "00" count as
                ' different.
                If Me.EnableReferLevel.Equals(.EnableReferLevel) = False Then Return False
                If Me.ReferLevel.Equals(.ReferLevel) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>初期値を設定する。</summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Unlike New, which leaves the switch "On", the defaults turn it "Off".
            myEnableReferLevel = "Off"
            myReferLevel = "0"
        End Sub

        ''' <summary>機能許諾レベルを設定するか否かを設定する</summary>
        ''' <value>設定する(True)/設定しない(False)</value>
        ''' <remarks>機能許諾レベルを設定するか否かの設定を行う</remarks>
        <XmlIgnore()> _
        Public Property IsEnableReferLevel() As Boolean
            Get
                ' Any text other than the exact "Off", including "off" or Nothing, reads as
                ' enabled.
                Select Case myEnableReferLevel
                    Case "Off"
                        Return False
                    Case Else
                        Return True
                End Select
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only the canonical text "On" or "Off".
                If Value = True Then
                    myEnableReferLevel = "On"
                Else
                    myEnableReferLevel = "Off"
                End If
            End Set
        End Property
    End Class
End Namespace
