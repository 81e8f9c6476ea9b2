' Holds the TSI settings: an enable flag, a setting for unknown destinations, a box number, a
' collection of CTsiSetting entries, a print-after-receive switch and a second configuration
' object. The constructor gives every field a non-Nothing value, so Copy and Equals, which call
' methods on each field, work on a fresh instance. The IsLinkedTo... methods scan TsiList and
' report whether any entry refers to a given abbreviated-dial number, group or box. Each entry's
' own method decides the match.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
Public Class CTsi
    Private myEnable As String '      有効/無効 
    Private myNotExistSpecifiedBox As String '      不明な送信先の処理 
    Private myBoxNo As String '      No.???個人ボックスに格納する 
    Private myTsiList As Parameter.CTsiCollection '      TSI機能一覧 

    Private myPrintAfterReceived As String
    Private myTsiConfiguration2 As Parameter.CTsiConfiguration2
    ''' <summary>
    ''' These are private here, so callers outside the class work with the On/Off text or with the
    ''' IsPrintAfterReceived view.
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
    Public Property TsiList() As Parameter.CTsiCollection
        Get
            Return myTsiList
        End Get
        Set(ByVal Value As Parameter.CTsiCollection)
            myTsiList = Value
        End Set
    End Property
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

    Public Sub New()

        ' Enable starts as the text "False", not On/Off.
        myEnable = "False"
        myNotExistSpecifiedBox = ""
        myBoxNo = ""
        myTsiList = New Parameter.CTsiCollection()
        myPrintAfterReceived = ""
        myTsiConfiguration2 = New Parameter.CTsiConfiguration2()

    End Sub
    ''' <summary>
    ''' Strings are assigned directly. TsiList and TsiConfiguration2 go through their own Copy.
    ''' </summary>
    Public Function Copy() As CTsi
        Dim obj As New CTsi

        With obj
            .Enable = Me.Enable
            .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
            .BoxNo = Me.BoxNo
            .TsiList = Me.TsiList.Copy
            .PrintAfterReceived = Me.PrintAfterReceived
            .TsiConfiguration2 = Me.TsiConfiguration2.Copy
        End With

        Return obj
    End Function
    ''' <summary>
    ''' Stops at the first differing field. Whether two TsiList values match is decided by the
    ''' collection's own Equals.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CTsi) As Boolean
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then Return False
            If Not Me.BoxNo.Equals(.BoxNo) Then Return False
            If Not Me.TsiList.Equals(.TsiList) Then Return False
            If Not Me.PrintAfterReceived.Equals(.PrintAfterReceived) Then Return False
            If Not Me.TsiConfiguration2.Equals(.TsiConfiguration2) Then Return False
        End With

        Return True
    End Function
    ' 3.1.1 2007/05/24 Added Start
    ' abbrNo で指定したの短縮ダイアルNo.を参照しているかどうか返す
    Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean
        ' Abbr を参照しているものが存在するならTrue
        For Each tsiSetting As Parameter.CTsiSetting In Me.TsiList
            ' Returns at the first entry that links to the number. An empty TsiList returns False.
            If tsiSetting.IsLinkedToAbbr(abbrNo) = True Then
                Return True
            End If
        Next

        Return False
    End Function
    ' groupAbbrNo で指定した短縮ダイアルグループNo.を参照しているかどうか返す
    Public Function IsLinkedToGroupAbbr(ByVal groupAbbrNo As String) As Boolean
        ' グループAbbr を参照しているものが存在するならTrue
        For Each tsiSetting As Parameter.CTsiSetting In Me.TsiList
            ' Returns at the first matching entry, and False when none match or the list is empty.
            If tsiSetting.IsLinkedToGroupAbbr(groupAbbrNo) = True Then
                Return True
            End If
        Next

        Return False
    End Function
    ' boxID で指定したボックスを参照しているかどうか返す
    Public Function IsLinkedToBox(ByVal boxID As String) As Boolean
        ' ボックスを参照しているものが存在するならTrue
        For Each tsiSetting As Parameter.CTsiSetting In Me.TsiList
            ' Returns at the first entry that refers to the box, and False when none do.
            If tsiSetting.IsLinkedToBox(boxID) = True Then
                Return True
            End If
        Next

        Return False
    End Function

    '2008/12/09 Added Start
    <XmlIgnore()> _
    Public Property IsPrintAfterReceived() As Boolean
        Get
            ' Unlike the CSecurity views, an empty or Nothing value returns False without being
            ' rewritten to Off. Reading this therefore never changes what Equals sees.
            If myPrintAfterReceived Is Nothing OrElse myPrintAfterReceived.Length = 0 Then
                Return False
            End If
            If myPrintAfterReceived.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' After any set, the field holds On or Off, never an empty string.
            If value Then
                myPrintAfterReceived = COMMON_ON
            Else
                myPrintAfterReceived = COMMON_OFF
            End If
        End Set
    End Property
    '2008/12/09 Added End

End Class
End Namespace
