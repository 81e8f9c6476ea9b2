' CTsi keeps an Enable flag, a NotExistSpecifiedBox string and a collection of CTsiSetting
' entries; CTsiInf keeps the same two strings around a single CTsiSetting. Both copy by assigning
' the strings and taking the nested object from its own Copy. Both compare member by member and
' return False at the first mismatch. CTsi also reports whether any entry in its list links to a
' given abbreviation number, group abbreviation number or box ID, asking each entry in turn.
Option Strict On
Option Explicit On


Namespace AdminSetting.Permanent
Public Class CTsi
    '####################################################################################
    '#
    '#  機能   : Storage Data Administration 管理者設定情報 工程している情報
    '#           CTsiListCollectionを持つクラス
    '#  備考   : 宣言 : Public Class CTsi : End Class
    '#
    '#  修正履歴 : 2010.07.05 2010春モデル対応(ＤＳ－Ｂ対応) Ver 15.1 
    '#           : 2010.12.25 2011冬KM-2530対応 21.1
    '#           :
    '#           :
    '####################################################################################

    Private myEnable As String = Boolean.FalseString
    ''' <summary>
    ''' Defaults to the empty string here, while CTsiInf defaults the same setting to Print.
    ''' </summary>
    Private myNotExistSpecifiedBox As String = ""
    Private myTsiList As New Parameter.CTsiCollection

    ' --------------------------------
    ' プロパティー
    ' --------------------------------
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            Me.myEnable = Value
        End Set
    End Property

    Public Property NotExistSpecifiedBox() As String
        Get
            Return myNotExistSpecifiedBox
        End Get
        Set(ByVal Value As String)
            Me.myNotExistSpecifiedBox = Value
        End Set
    End Property

    Public Property TsiList() As Parameter.CTsiCollection
        Get
            Return myTsiList
        End Get
        Set(ByVal Value As Parameter.CTsiCollection)
            Me.myTsiList = Value
        End Set
    End Property

    ' --------------------------------------------------
    ' クローン　コピー
    ' --------------------------------------------------
    Public Function Copy() As CTsi
        Dim info As New CTsi

        With info
            .Enable = Me.Enable
            .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
            .TsiList = Me.TsiList.Copy()
        End With

        Return info

    End Function

    ' --------------------------------------------------
    ' 比較
    ' --------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CTsi) _
    As Boolean

        ' info is used without a Nothing check. Enable is compared as text, so False and false
        ' count as different.
        Dim info As CTsi = objInfo

        If Me.Enable.Equals(info.Enable) = False Then Return False
        If Me.NotExistSpecifiedBox.Equals(info.NotExistSpecifiedBox) = False Then Return False
        If Me.TsiList.Equals(info.TsiList) = False Then Return False

        Return True

    End Function

    ' --------------------------------------------------
    ' 連動先設定がアドレス帳に存在するかを調べる
    ' --------------------------------------------------
    Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean

        ' Asks each CTsiSetting in list order and returns True on the first that reports a link,
        ' so later entries are not visited. An empty list returns False.
        For Each info As Parameter.CTsiSetting In Me.TsiList
            If info.IsLinkedToAbbr(abbrNo) Then Return True
        Next
        Return False

    End Function
    ''' <summary>
    ''' Uses the same scan as IsLinkedToAbbr, delegating to each entry's IsLinkedToGroupAbbr;
    ''' CTsiSetting decides what counts as a match.
    ''' </summary>
    Public Function IsLinkedToGroupAbbr(ByVal groupAbbrNo As String) As Boolean

        For Each info As Parameter.CTsiSetting In Me.TsiList
            If info.IsLinkedToGroupAbbr(groupAbbrNo) Then Return True
        Next
        Return False

    End Function
    ''' <summary>
    ''' Uses the same scan again for box IDs. For example, with three entries where only the second
    ''' links to the box, the loop calls the first two and returns True without calling the third.
    ''' </summary>
    Public Function IsLinkedToBox(ByVal boxID As String) As Boolean

        For Each info As Parameter.CTsiSetting In Me.TsiList
            If info.IsLinkedToBox(boxID) Then Return True
        Next
        Return False

    End Function

End Class


''' <summary>
''' Tsi情報を管理するオブジェクトクラス
''' </summary>
Public Class CTsiInf

    Private myEnable As String = Boolean.FalseString
    ''' <summary>
    ''' Defaults to Print, unlike CTsi, whose NotExistSpecifiedBox starts empty.
    ''' </summary>
    Private myNotExistSpecifiedBox As String = "Print"
    Private myTsiSetting As New Parameter.CTsiSetting

    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            Me.myEnable = Value
        End Set
    End Property

    Public Property NotExistSpecifiedBox() As String
        Get
            Return myNotExistSpecifiedBox
        End Get
        Set(ByVal Value As String)
            Me.myNotExistSpecifiedBox = Value
        End Set
    End Property

    ''' <summary>
    ''' SetTsiInf holds the single CTsiSetting this object wraps; Copy and Equals reach it only
    ''' through this property.
    ''' </summary>
    Public Property SetTsiInf() As Parameter.CTsiSetting
        Get
            Return myTsiSetting
        End Get
        Set(ByVal Value As Parameter.CTsiSetting)
            Me.myTsiSetting = Value
        End Set
    End Property

    'クローン

    Public Function Copy() As CTsiInf
        Dim info As New CTsiInf

        With info
            .Enable = Me.Enable
            .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
            .SetTsiInf = Me.SetTsiInf.Copy()
        End With

        Return info

    End Function

    '比較

    Public Overloads Function Equals(ByVal objInfo As CTsiInf) _
    As Boolean

        ' As in CTsi, a Nothing argument throws NullReferenceException, and the strings are
        ' compared ordinally.
        Dim info As CTsiInf = objInfo

        If Me.Enable.Equals(info.Enable) = False Then Return False
        If Me.NotExistSpecifiedBox.Equals(info.NotExistSpecifiedBox) = False Then Return False
        If Me.SetTsiInf.Equals(info.SetTsiInf) = False Then Return False

        Return True

    End Function
End Class
End Namespace
