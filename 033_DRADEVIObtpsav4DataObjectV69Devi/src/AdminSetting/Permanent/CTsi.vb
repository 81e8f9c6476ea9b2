' Holds TSI settings: the text values Enable, NotExistSpecifiedBox, BoxNo, TargetNo and
' PrintAfterReceived, plus a CTsiCollection in TsiList and a CTsiConfiguration2 object. New gives
' all seven members non-Nothing defaults. Copy rebuilds an instance, taking the collection and the
' nested object through their own Copy, and Equals compares the seven values in turn. The
' IsLinkedTo* functions scan TsiList and ask each CTsiSetting entry whether it refers to a given
' address book number, group address book number or box ID.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    '''CTsi
    ''' </summary>
    Public Class CTsi

        ''' <summary>
        ''' Private to this class and used only by IsPrintAfterReceived; their text matches the
        ''' public COMMON constants in CSecurity.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        Private myEnable As String
        Private myNotExistSpecifiedBox As String
        Private myBoxNo As String
        ''' <summary>
        ''' Holds the per-entry settings that the IsLinkedTo* functions scan.
        ''' </summary>
        Private myTsiList As CTsiCollection
        Private myPrintAfterReceived As String
        Private myTsiConfiguration2 As CTsiConfiguration2
        Private myTargetNo As String

        Public Property Enable As String
            Set(ByVal value As String)
                myEnable = value
            End Set
            Get
                Return myEnable
            End Get
        End Property
        Public Property NotExistSpecifiedBox As String
            Set(ByVal value As String)
                myNotExistSpecifiedBox = value
            End Set
            Get
                Return myNotExistSpecifiedBox
            End Get
        End Property
        Public Property BoxNo As String
            Set(ByVal value As String)
                myBoxNo = value
            End Set
            Get
                Return myBoxNo
            End Get
        End Property
        Public Property TargetNo As String
            Set(ByVal value As String)
                myTargetNo = value
            End Set
            Get
                Return myTargetNo
            End Get
        End Property
        Public Property TsiList As CTsiCollection
            Set(ByVal value As CTsiCollection)
                myTsiList = value
            End Set
            Get
                Return myTsiList
            End Get
        End Property
        Public Property PrintAfterReceived As String
            Set(ByVal value As String)
                myPrintAfterReceived = value
            End Set
            Get
                Return myPrintAfterReceived
            End Get
        End Property
        Public Property TsiConfiguration2 As CTsiConfiguration2
            Set(ByVal value As CTsiConfiguration2)
                myTsiConfiguration2 = value
            End Set
            Get
                Return myTsiConfiguration2
            End Get
        End Property


        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()
            ' Enable starts as the text "False" instead of "On" or "Off"; nothing in this class
            ' interprets Enable, so that text is only compared and copied.
            myEnable = "False"
            myNotExistSpecifiedBox = ""
            myBoxNo = ""
            myTsiList = New CTsiCollection()
            myPrintAfterReceived = ""
            myTsiConfiguration2 = New CTsiConfiguration2()
            myTargetNo = ""
        End Sub

#Region "Copy"
        ''' <summary>
        ''' CTsiクラスのディープコピーを作成
        ''' </summary>
        ''' <returns>作成されたクラス</returns>
        Public Function Copy() As CTsi
            ' New already builds an empty collection and configuration. Both are replaced by what
            ' this instance's TsiList and TsiConfiguration2 return from Copy, so both must be
            ' non-Nothing.
            Dim tgt As New CTsi()
            With tgt
                .Enable = Me.Enable
                .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
                .BoxNo = Me.BoxNo
                .TsiList = Me.TsiList.Copy()
                .PrintAfterReceived = Me.PrintAfterReceived
                .TsiConfiguration2 = Me.TsiConfiguration2.Copy()
                .TargetNo = Me.TargetNo
            End With
            Return tgt
        End Function
#End Region ' Copy

#Region "Equals"
        ''' <summary>
        ''' Overloads, not Overrides, so only an argument typed CTsi reaches this method. objInfo
        ''' and every value of Me must be non-Nothing, strings compare ordinally, and the collection
        ''' and nested object use their own Equals for this argument.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTsi) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then
                    Return False
                End If
                If Not Me.BoxNo.Equals(.BoxNo) Then
                    Return False
                End If
                If Not Me.TsiList.Equals(.TsiList) Then
                    Return False
                End If
                If Not Me.PrintAfterReceived.Equals(.PrintAfterReceived) Then
                    Return False
                End If
                If Not Me.TsiConfiguration2.Equals(.TsiConfiguration2) Then
                    Return False
                End If
                If Not Me.TargetNo.Equals(.TargetNo) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region ' Equals

        ''' <summary>
        ''' TSI設定として指定されたアドレス帳を指定しているかどうかを取得します
        ''' </summary>
        ''' <param name="abbrNo">アドレス帳のNo</param>
        ''' <returns>True:指定している False:指定していない</returns>
        Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean
            ' Stops at the first entry that reports a link and returns True, and an empty TsiList
            ' returns False. Each element is cast to CTsiSetting, so TsiList must be non-Nothing
            ' and hold only CTsiSetting items, otherwise the loop throws.
            For Each info As CTsiSetting In TsiList
                If info.IsLinkedToAbbr(abbrNo) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' TSI設定として指定されたグループアドレス帳を指定しているかどうかを取得します
        ''' </summary>
        ''' <param name="groupAbbrNo">グループアドレス帳のNo</param>
        ''' <returns>True:指定している False:指定していない</returns>
        Public Function IsLinkedToGroupAbbr(ByVal groupAbbrNo As String) As Boolean
            ' Same first-match scan as IsLinkedToAbbr, asking each entry about a group address
            ' book number.
            For Each info As CTsiSetting In TsiList
                If info.IsLinkedToGroupAbbr(groupAbbrNo) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' TSI設定として指定されたボックスを指定しているかどうかを取得します
        ''' </summary>
        ''' <param name="boxID">ボックスID</param>
        ''' <returns>True:指定している False:指定していない</returns>
        Public Function IsLinkedToBox(ByVal boxID As String) As Boolean
            ' Same first-match scan, asking each entry about a box ID; the matching rule lives in
            ' CTsiSetting.
            For Each info As CTsiSetting In TsiList
                If info.IsLinkedToBox(boxID) Then
                    Return True
                End If
            Next
            Return False
        End Function

#Region "プロパティ型変換（XMLシリアライズ除外）"
        ''' <summary>
        ''' 受信ファクスのプリントアウト
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPrintAfterReceived As Boolean
            Set(ByVal value As Boolean)
                ' Writes go through the private On/Off constants, so this view only ever stores
                ' "On" or "Off".
                If value Then
                    myPrintAfterReceived = COMMON_ON
                Else
                    myPrintAfterReceived = COMMON_OFF
                End If
            End Set
            Get
                ' Unlike the rewrite-on-read switch getters in CSecurity and
                ' CSystemPermanentSetting, this getter leaves a Nothing or empty field untouched
                ' and just returns False. The default "" therefore stays "", and reading this
                ' property does not change Equals results.
                If (myPrintAfterReceived Is Nothing) OrElse (myPrintAfterReceived.Length = 0) Then
                    Return False
                End If
                ' Only exactly "On" reads True; "Off", "False" or any other text reads False.
                If myPrintAfterReceived.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

#End Region
    End Class
End Namespace
