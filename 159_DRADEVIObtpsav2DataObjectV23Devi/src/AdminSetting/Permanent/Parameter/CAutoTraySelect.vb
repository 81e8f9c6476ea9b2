' Holds automatic tray selection: an enable flag as text, a CEachTray object and a
' CPriorityTrayCollection, serialized together by XmlSerializer. The constructor fills all three
' so Copy and Equals can dereference them. Copy keeps Enable as a string and calls Copy on both
' nested objects. Equals compares Enable ordinally, then hands each nested object to its own
' Equals, and returns at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    '''自動用紙選択クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CAutoTraySelect
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Enable starts as the text "False". CEachTray and CPriorityTrayCollection are created
            ' here because Copy and Equals call members on them without checking for Nothing.
            myEnable = "False"
            myEachTray = New CEachTray()
            myPriorityTrayList = New CPriorityTrayCollection()

        End Sub
        ''' <summary>
        ''' 自動トレイ選択設定
        ''' </summary>
        ''' <remarks></remarks>
        Dim myEnable As String
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Valueue As String)
                myEnable = Valueue
            End Set
        End Property

        ''' <summary>
        ''' セットトレイ
        ''' </summary>
        ''' <remarks></remarks>
        Dim myEachTray As CEachTray
        Public Property EachTray() As CEachTray
            Get
                Return myEachTray
            End Get
            Set(ByVal Valueue As CEachTray)
                myEachTray = Valueue
            End Set
        End Property

        ''' <summary>
        ''' 優先トレイ種類
        ''' </summary>
        ''' <remarks></remarks>
        Dim myPriorityTrayList As CPriorityTrayCollection
        Public Property PriorityTrayList() As CPriorityTrayCollection
            Get
                Return myPriorityTrayList
            End Get
            Set(ByVal Valueue As CPriorityTrayCollection)
                myPriorityTrayList = Valueue
            End Set
        End Property

        ''' <summary>
        ''' コピー生成<br/>
        ''' 内容を複製したインスタンスを生成する
        ''' </summary>
        ''' <returns>生成されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAutoTraySelect
            Dim objInfo As New CAutoTraySelect()
            With objInfo
                .Enable = Enable
                ' The nested objects are duplicated through their own Copy methods rather than by
                ' sharing references, so the result depends on how those types copy.
                .EachTray = EachTray.Copy()
                .PriorityTrayList = PriorityTrayList.Copy()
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
        Public Function [Equals](ByVal objInfo As CAutoTraySelect) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return (False)
                End If
                ' Whether two tray settings or priority lists count as equal is decided entirely
                ' by those types' own Equals methods.
                If Me.EachTray.Equals(.EachTray) = False Then
                    Return (False)
                End If
                If Me.PriorityTrayList.Equals(.PriorityTrayList) = False Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function

    End Class
End Namespace
