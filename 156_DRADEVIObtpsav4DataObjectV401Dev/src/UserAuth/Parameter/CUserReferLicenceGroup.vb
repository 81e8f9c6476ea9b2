' Describes one permission group: its number and whether it is enabled, both kept as strings for
' XML serialization. The constructor and SetDefault both give number "1" and "Off". IsEnable is a
' Boolean view of the switch. Copy duplicates both strings, and Equals compares them exactly.
Option Strict On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth

Namespace UserAuth.Parameter
    ''' <summary>機能許諾グループ</summary>
    <Xml.Serialization.XmlType(TypeName:="ReferLicenceGroup")> _
    Public Class CUserReferLicenceGroup
        Private myReferGroupNo As String
        Private myEnable As String

        ''' <summary>機能許諾グループ番号を設定する</summary>
        ''' <value>機能許諾グループ番号</value>
        ''' <remarks></remarks>
        Public Property ReferGroupNo() As String
            Get
                Return myReferGroupNo
            End Get
            Set(ByVal Value As String)
                myReferGroupNo = Value
            End Set
        End Property

        ''' <summary>設定を行うか否か</summary>
        ''' <value>設定を行う(True) / 行わない(False)</value>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        '''<remarks>コンストラクタ</remarks>
        Public Sub New()
            ' Matches SetDefault, so a constructed group equals a defaulted one. Every default
            ' group carries number "1".
            myReferGroupNo = "1"
            myEnable = "Off"
        End Sub

        ''' <summary>設定を行うか否か</summary>
        ''' <value>設定する(True)/設定しない(False)</value>
        ''' <remarks>設定を行うか否かの設定を行う</remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only exact "Off" reads as disabled; any other text is treated as enabled.
                Select Case myEnable
                    Case "Off"
                        Return False
                    Case Else
                        Return True
                End Select
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myEnable = "On"
                Else
                    myEnable = "Off"
                End If
            End Set
        End Property

        '''<remarks>コピー機能</remarks>
        Public Function Copy() As CUserReferLicenceGroup
            Dim objUserReferLevel As New CUserReferLicenceGroup()

            With objUserReferLevel
                .ReferGroupNo = ReferGroupNo()
                ' Both fields are strings, so the copy can be changed without affecting this
                ' group.
                .Enable = Enable()
            End With

            Return objUserReferLevel
        End Function

        '''<summary>オブジェクトの内容比較</summary>
        '''<param name="objInfo">比較対象のオブジェクト</param>
        '''<remarks>内容が同一ならTrue、異なればFalse</remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserReferLicenceGroup) As Boolean
            With objInfo
                ' Both comparisons are case-sensitive. An Enable of "On" and one of "on" compare
                ' unequal, even though IsEnable returns True for both. objInfo must not be
                ' Nothing.
                If Me.ReferGroupNo.Equals(.ReferGroupNo) = False Then Return False
                If Me.Enable.Equals(.Enable) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>初期値を設定する。</summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            myReferGroupNo = "1"
            myEnable = "Off"
        End Sub
    End Class
End Namespace
