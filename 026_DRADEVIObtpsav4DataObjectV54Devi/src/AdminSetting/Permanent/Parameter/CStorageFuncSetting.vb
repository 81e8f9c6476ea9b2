' Holds an Enable string and a DeleteAfterPrint string, plus a CDocDeleteTime child, as properties
' that XmlSerializer writes. IsEnable, excluded from XML, presents Enable as a Boolean that is
' True only for ENABLE_ON, and it writes ENABLE_ON or ENABLE_OFF back. Copy and Equals cover all
' three members, handing the child to its own Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' + [v3.0]機能/Scan to Folder を設定する CStorageFuncSetting クラス
    ''' </summary>
    Public Class CStorageFuncSetting
#Region "Constant"
        Public Const ENABLE_ON As String = "On"
        Public Const ENABLE_OFF As String = "Off"
        ''' <summary>
        ''' This class never writes Enable_Unidentified itself. If Enable holds it, IsEnable reads
        ''' False, and setting IsEnable replaces it with "On" or "Off".
        ''' </summary>
        Public Const Enable_Unidentified As String = "Unidentified"
#End Region

#Region "Member"
        ' Scan to Folder機能の設定
        Private myEnable As String

        '+[v3.0]プリント後に蓄積ファイルを削除する機能の設定
        Private myDeleteAfterPrint As String

        '+[v3.0]蓄積ファイル削除時刻
        Private myDocDeleteTime As CDocDeleteTime

#End Region

#Region "Constructor"
        ''' <summary>
        ''' + [v3.0]CStorageFuncSetting() コンストラクタ
        ''' </summary>
        Public Sub New()

            ' Enable starts empty, which IsEnable reads as False, yet "" is not equal to "Off"
            ' under Equals. An untouched instance therefore differs from one whose IsEnable was
            ' set to False.
            myEnable = ""
            myDeleteAfterPrint = ""
            ' The child is created here because Copy and Equals call its methods without a Nothing
            ' check.
            myDocDeleteTime = New CDocDeleteTime

        End Sub

#End Region

#Region "Property"
        ''' <summary>
        ''' [v3.5] Scan to Folder機能の設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        '''+ [v3.0]プリント後蓄積ファイル削除機能の設定を取得または設定する。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property DeleteAfterPrint() As String
            Get
                Return (myDeleteAfterPrint)
            End Get
            Set(ByVal Value As String)
                myDeleteAfterPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' + [v3.0]蓄積ファイル削除時刻を取得または設定する。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property DocDeleteTime() As CDocDeleteTime
            Get
                Return (myDocDeleteTime)
            End Get
            Set(ByVal Value As CDocDeleteTime)
                myDocDeleteTime = Value
            End Set
        End Property
#End Region

#Region "Methods"
        ''' <summary>
        ''' + [v3.0]CStorageFuncSettingオブジェクトを複製する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CStorageFuncSetting

            Dim objInfo As New CStorageFuncSetting
            With objInfo
                .Enable = Me.Enable
                .DeleteAfterPrint = Me.DeleteAfterPrint
                .DocDeleteTime = Me.DocDeleteTime.Copy()
            End With
            Return objInfo

        End Function

        ''' <summary>
        ''' + [v3.0]自己の値と引数で与えた特定クラスの値が等値かを判定する
        ''' </summary>
        ''' <param name="objInfo">CStorageFuncSettingオブジェクト</param>
        ''' <returns></returns>
        ''' <remarks>True:等しい False:等しくない</remarks>
        Public Function Equals(ByVal objInfo As CStorageFuncSetting) As Boolean

            ' objInfo and all three members on this side must be non-Nothing. The strings are
            ' compared ordinally and the child by its own Equals, stopping at the first
            ' difference.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.DeleteAfterPrint.Equals(.DeleteAfterPrint) Then Return False
                If Not Me.DocDeleteTime.Equals(.DocDeleteTime) Then Return False
            End With
            Return True

        End Function

        ''' <summary>
        ''' + [v3.0]Enable
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact ENABLE_ON text is True; "", "Off" and "Unidentified" all give
                ' False.
                If myEnable = ENABLE_ON Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' False writes ENABLE_OFF, not the empty string, so an earlier "" or
                ' "Unidentified" cannot be restored through this property.
                If Value = True Then
                    myEnable = ENABLE_ON
                Else
                    myEnable = ENABLE_OFF
                End If
            End Set
        End Property
#End Region

    End Class 'CStorageFuncSetting
End Namespace
