' Holds a custom-paper switch as the string "On" or "Off" together with a list of custom paper
' data, and exposes the switch as a Boolean through IsCustomPaperSetting, which XML serialization
' skips so only the string form is written. The constructor sets the switch to "Off" with a new
' list. Copy builds a fresh instance and replaces its list with the list's own Copy. Equals
' compares the switch first and looks at the list only when the switch is on.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' Custom Paper情報

''' Custom Paper情報。
Public Class CCustomPaper

#Region "Constant"
    ''' <summary>
    ''' These are the exact, case-sensitive values that IsCustomPaperSetting reads and writes; any
    ''' other string reads as off.
    ''' </summary>
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"
#End Region

#Region "Property(Native)"
    ''' <summary>
    ''' This backing field is shared by CustomPaperSetting and IsCustomPaperSetting, so writing
    ''' either one changes the other.
    ''' </summary>
    Private myCustomPaperSetting As String
    Public Property CustomPaperSetting() As String
        Get
            Return myCustomPaperSetting
        End Get
        Set(ByVal value As String)
            myCustomPaperSetting = value
        End Set
    End Property

    Private myCustomPaperDataList As CCustomPaperDataList
    Public Property CustomPaperDataList() As CCustomPaperDataList
        Get
            Return myCustomPaperDataList
        End Get
        Set(ByVal value As CCustomPaperDataList)
            myCustomPaperDataList = value
        End Set
    End Property
#End Region

#Region "Manth"
    ''' コンストラクタ.
    ''' 動的にオブジェクトを作成する
    Public Sub New()
        CustomPaperSetting = COMMON_OFF
        CustomPaperDataList = New CCustomPaperDataList
    End Sub
    ''' オブジェクト複製
    Public Function Copy() As CCustomPaper

        ' The new instance's constructor-made list is discarded and replaced by the copy below.
        Dim objNew As CCustomPaper = New CCustomPaper
        With objNew
            .CustomPaperSetting = CustomPaperSetting
            .CustomPaperDataList = CustomPaperDataList.Copy
        End With
        Return objNew

    End Function


    ''' 等価比較
    Public Overloads Function Equals(ByVal objInfo As CCustomPaper) As Boolean

        ' Needs a non-Nothing argument and a non-Nothing CustomPaperSetting on this instance,
        ' since both are dereferenced. When both switches are "Off", differing lists still count
        ' as equal.
        With objInfo
            'デバイス設定
            If Not CustomPaperSetting.Equals(.CustomPaperSetting) Then
                Return False
            End If
            'Custom Paper情報が存在する場合
            If IsCustomPaperSetting Then
                ' Reaching this point means both switch strings are already equal, so checking
                ' this instance's switch decides for both.
                If Not CustomPaperDataList.Equals(.CustomPaperDataList) Then
                    Return False
                End If
            End If
        End With
        Return True

    End Function
#End Region

#Region "XmlIgnore"
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsCustomPaperSetting() As Boolean
        Get
            ' Nothing or an empty string is rewritten into the field as "Off", so merely reading
            ' this property changes what CustomPaperSetting returns and serializes afterwards.
            If String.IsNullOrEmpty(myCustomPaperSetting) Then
                myCustomPaperSetting = COMMON_OFF
            End If
            ' This is an ordinal, case-sensitive match, so "on" or "ON" reads as False.
            If myCustomPaperSetting.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Always stores one of the two constants, so a value written here passes the check in
            ' the getter.
            If value Then
                myCustomPaperSetting = COMMON_ON
            Else
                myCustomPaperSetting = COMMON_OFF
            End If
        End Set
    End Property
#End Region

End Class
End Namespace
