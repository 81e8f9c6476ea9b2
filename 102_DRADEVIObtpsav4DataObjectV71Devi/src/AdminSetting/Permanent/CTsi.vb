' Holds the TSI settings: an enable text, box and target numbers, a collection of TSI entries, and
' a nested configuration object. Copy and Equals work field by field, copying or comparing the
' collection and configuration through their own methods. The IsLinkedTo functions scan the entry
' collection and report whether any entry refers to a given abbrNo, group number or box ID.
' IsPrintAfterReceived gives a Boolean view of its text without changing it on read.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
''' <summary>
''' ４．システム環境設定／４．デスティネーションサーチ
''' Id:TSI
''' </summary>
Public Class CTsi
    Private myEnable As String
    Private myNotExistSpecifiedBox As String
    Private myBoxNo As String
    ''' <summary>
    ''' Created eagerly so that the IsLinkedTo scans, Copy and Equals work on a new instance. If it
    ''' is set to Nothing, each of them throws NullReferenceException.
    ''' </summary>
    Private myTsiList As New Parameter.CTsiCollection
    Private myPrintAfterReceived As String = ""
    Private myTsiConfiguration2 As New Parameter.CTsiConfiguration2

    '2008.10.15 Upd start
    Private myTargetNo As String = ""
    '2008.10.15 Upd end

#Region " コンストラクタ "
    Public Sub New()
        ' Enable starts as the text False, not Off. Equals compares this exact text, so an
        ' instance holding Off differs from a new one.
        myEnable = "False"
        myNotExistSpecifiedBox = ""
        myBoxNo = ""

        '2008.10.15 Upd start
        myTargetNo = ""
        '2008.10.15 Upd end
    End Sub
#End Region


#Region " プロパティー "
    ''' <summary>
    ''' Private to this class, unlike the public On/Off constants in the other settings classes, but
    ''' they hold the same text.
    ''' </summary>
    Private Const COMMON_ON As String = "On"
    Private Const COMMON_OFF As String = "Off"

    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    Public Property NotExistSpecifiedBox() As String
        Get
            Return myNotExistSpecifiedBox
        End Get
        Set(ByVal Value As String)
            myNotExistSpecifiedBox = Value
        End Set
    End Property

    Public Property BoxNo() As String
        Get
            Return myBoxNo
        End Get
        Set(ByVal Value As String)
            myBoxNo = Value
        End Set
    End Property

    ''' <summary>
    ''' Starts empty through both its initializer and the constructor, so it is never Nothing on a
    ''' new instance.
    ''' </summary>
    Public Property TargetNo() As String
        Get
            Return myTargetNo
        End Get
        Set(ByVal Value As String)
            myTargetNo = Value
        End Set
    End Property

    Public Property TsiList() As Parameter.CTsiCollection
        Get
            Return myTsiList
        End Get
        Set(ByVal Value As Parameter.CTsiCollection)
            myTsiList = Value
        End Set
    End Property

    '強制中継送信制御ON/OFF
    Public Property PrintAfterReceived() As String
        Get
            Return myPrintAfterReceived
        End Get
        Set(ByVal Value As String)
            myPrintAfterReceived = Value
        End Set
    End Property

    Public Property TsiConfiguration2() As Parameter.CTsiConfiguration2
        Get
            Return myTsiConfiguration2
        End Get
        Set(ByVal Value As Parameter.CTsiConfiguration2)
            myTsiConfiguration2 = Value
        End Set
    End Property

#End Region

#Region " Copy関数 "
    ''' <summary>
    ''' The collection and configuration are copied through their own Copy, while string fields are
    ''' shared because strings are immutable.
    ''' </summary>
    Public Function Copy() As CTsi
        Return New CTsi With {.Enable = Me.Enable, _
                              .NotExistSpecifiedBox = Me.NotExistSpecifiedBox, _
                              .BoxNo = Me.BoxNo, _
                              .TsiList = Me.TsiList.Copy, _
                              .PrintAfterReceived = Me.PrintAfterReceived, _
                              .TsiConfiguration2 = Me.TsiConfiguration2.Copy, _
                              .TargetNo = Me.TargetNo _
                              }
    End Function
#End Region

#Region " Equals関数 "
    ''' <summary>
    ''' objInfo and every string field on this instance must be non-Nothing. String checks are
    ''' ordinal, and list equality is decided by the collection's own Equals.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CTsi) As Boolean
        With objInfo
            If Me.Enable.Equals(.Enable) = False Then Return False
            If Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) = False Then Return False
            If Me.BoxNo.Equals(.BoxNo) = False Then Return False
            If Me.TsiList.Equals(.TsiList) = False Then Return False
            If Me.PrintAfterReceived.Equals(.PrintAfterReceived) = False Then Return False
            If Me.TsiConfiguration2.Equals(.TsiConfiguration2) = False Then Return False
            If Me.TargetNo.Equals(.TargetNo) = False Then Return False
        End With
        Return True
    End Function
#End Region

#Region " 機能関数 "
    ''' <summary>
    ''' 該当の短縮番号を使用しているかを取得します。
    ''' </summary>
    ''' <returns>TRUE: 短縮番号を使用している, FALSE: その他</returns>
    Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean
        ' Returns at the first entry that reports a link, so later entries are not examined. An
        ' empty list returns False.
        For Each tsi As Parameter.CTsiSetting In TsiList
            If tsi.IsLinkedToAbbr(abbrNo) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' 該当のグループＴＳＩ番号を使用しているかを取得します。
    ''' </summary>
    ''' <returns>TRUE: グループＴＳＩ番号を使用している, FALSE: その他</returns>
    Public Function IsLinkedToGroupAbbr(ByVal groupAbbrNo As String) As Boolean
        ' Same early-exit scan as IsLinkedToAbbr, asking each entry about the group number
        ' instead.
        For Each tsi As Parameter.CTsiSetting In TsiList
            If tsi.IsLinkedToGroupAbbr(groupAbbrNo) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' 該当のフォルダを蓄積BOX(JOB)先に使用しているかを取得します。
    ''' </summary>
    ''' <returns>TRUE: フォルダーを使用している、FALSE: その他</returns>
    Public Function IsLinkedToBox(ByVal boxID As String) As Boolean
        ' Same early-exit scan, asking each entry whether it uses boxID as its storage box.
        For Each tsi As Parameter.CTsiSetting In TsiList
            If tsi.IsLinkedToBox(boxID) Then
                Return True
            End If
        Next
        Return False
    End Function
#End Region

#Region " コントロールバインディング用のプロパティー "
    <XmlIgnore()> _
    Public Property IsPrintAfterReceived() As Boolean
        Get
            ' Unlike the getters in CSecurity, this never writes back: Nothing or empty reads
            ' False and stays as stored, so reading it does not affect Copy or Equals. The field
            ' starts empty, so a new instance reads False.
            If myPrintAfterReceived Is Nothing OrElse myPrintAfterReceived.Length = 0 Then
                Return False
            ElseIf myPrintAfterReceived.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Writing always stores On or Off, so after a write the empty default is gone and
            ' Equals sees the new text.
            If Value = True Then
                myPrintAfterReceived = COMMON_ON
            Else
                myPrintAfterReceived = COMMON_OFF
            End If
        End Set
    End Property
#End Region

End Class
End Namespace
