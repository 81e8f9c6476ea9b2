' Holds a CTsiCollection of transport information settings together with box-related options, plus
' a smaller CTsiInf class that wraps one CTsiSetting. Both classes follow the same pattern: the
' constructor fills defaults, Copy builds a new instance and duplicates nested objects through
' their own Copy, and Equals compares members in order and stops at the first mismatch. CTsi also
' reports whether any entry in its list is linked to a given abbrNo, groupAbbrNo or box ID,
' delegating the test to each CTsiSetting. IsPrintAfterReceived maps the stored On/Off text to a
' Boolean, and XmlIgnore keeps that view out of XML.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 運送情報設定リスト
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTsi

#Region " Class Definition "
        ' メンバー変数定義 -----------------------------------------------
        ''' <summary>
        '''  Enable
        ''' </summary>
        ''' <remarks>Showme</remarks>
        Private myEnable As String

        ''' <summary>
        '''  指定したボックスが存在しない場合
        ''' </summary>
        ''' <remarks>Showme</remarks>
        Private myNotExistSpecifiedBox As String

        ''' <summary>
        '''  ボックス番号
        ''' </summary>
        ''' <remarks>Showme</remarks>
        Private myBoxNo As String

        ''' <summary>
        ''' 運送情報リスト
        ''' </summary>
        ''' <remarks>Showme</remarks>
        Private myTsiList As Parameter.CTsiCollection


        ''' <summary>
        '''  受信後印刷
        ''' </summary>
        ''' <remarks>Showme</remarks>
        Private myPrintAfterReceived As String

        '''--------------------------------------------------------------    
        ''' <summary>
        '''  選択したボックスに受信情報を保存するかどうかを示す値を取得する
        ''' </summary>
        '''--------------------------------------------------------------
        Private myTsiConfiguration2 As Parameter.CTsiConfiguration2

        ''' <summary>
        '''  TargetNo
        ''' </summary>
        ''' <remarks>Showme</remarks>
        Private myTargetNo As String
#End Region

#Region "Public Props"
        ''' <summary>
        '''  Enable
        ''' </summary>
        ''' <remarks>Showme</remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        '''  指定したボックスが存在しない場合
        ''' </summary>
        ''' <remarks>Showme</remarks>
        Public Property NotExistSpecifiedBox() As String
            Get
                Return myNotExistSpecifiedBox
            End Get
            Set(ByVal value As String)
                myNotExistSpecifiedBox = value
            End Set
        End Property
        ''' <summary>
        '''  ボックス番号
        ''' </summary>
        ''' <remarks>Showme</remarks>
        Public Property BoxNo() As String
            Get
                ' The box number is kept as text and never parsed in this class.
                Return myBoxNo
            End Get
            Set(ByVal value As String)
                myBoxNo = value
            End Set
        End Property

        ''' <summary>
        '''  TargetNo
        ''' </summary>
        ''' <remarks>Showme</remarks>
        Public Property TargetNo() As String
            Get
                Return myTargetNo
            End Get
            Set(ByVal value As String)
                myTargetNo = value
            End Set
        End Property

        ''' <summary>
        ''' 運送情報リスト
        ''' </summary>
        ''' <remarks>Showme</remarks>
        Public Property TsiList() As Parameter.CTsiCollection
            Get
                ' Copy, Equals and the three IsLinkedTo... methods all dereference this list, so
                ' it must not be set to Nothing.
                Return myTsiList
            End Get
            Set(ByVal value As Parameter.CTsiCollection)
                myTsiList = value
            End Set
        End Property


        ''' <summary>
        '''  受信後印刷
        ''' </summary>
        ''' <remarks>Showme</remarks>
        Public Property PrintAfterReceived() As String
            Get
                ' Raw text behind IsPrintAfterReceived. The constructor leaves it as "", which
                ' reads as False.
                Return myPrintAfterReceived
            End Get
            Set(ByVal value As String)
                myPrintAfterReceived = value
            End Set
        End Property


        ''' <summary>
        '''  選択したボックスに受信情報を保存するかどうかを示す値を取得する
        ''' </summary>
        ''' <remarks></remarks>
        Public Property TsiConfiguration2() As Parameter.CTsiConfiguration2
            Get
                Return myTsiConfiguration2
            End Get
            Set(ByVal value As Parameter.CTsiConfiguration2)
                myTsiConfiguration2 = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' These constants are private here, unlike the public pair in CSecurity. Within CTsi, only
        ''' IsPrintAfterReceived uses them.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

#Region " Constructor "
        ''--------------------------------------------------------------    
        '' <summary>
        '' コンストラクタ
        '' </summary>
        '' <remarks></remarks>
        ''--------------------------------------------------------------    
        Public Sub New()
            ' Enable is stored as the text "False", not a Boolean, and nothing in this class
            ' converts it.
            myEnable = "False"
            myNotExistSpecifiedBox = ""
            myBoxNo = ""
            ' Both nested objects are created up front, so Copy, Equals and the lookup methods can
            ' use them on a new instance.
            myTsiList = New Parameter.CTsiCollection
            myPrintAfterReceived = ""
            myTsiConfiguration2 = New Parameter.CTsiConfiguration2
            myTargetNo = ""
        End Sub
#End Region
        ''--------------------------------------------------------------    
        '' <summary>
        '' コピーを返す
        '' </summary>
        '' <returns>CTsi</returns>
        '' <remarks></remarks>
        ''--------------------------------------------------------------    
        Public Function Copy() As CTsi
            ' Starts from constructor defaults and overwrites each member. The list and the
            ' configuration object go through their own Copy, while strings are assigned directly.
            Dim objNewInfo As New CTsi
            With objNewInfo
                .Enable = Me.Enable
                .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
                .BoxNo = Me.BoxNo
                .TsiList = Me.TsiList.Copy
                .PrintAfterReceived = Me.PrintAfterReceived
                .TsiConfiguration2 = Me.TsiConfiguration2.Copy
                .TargetNo = Me.TargetNo
            End With
            Return objNewInfo
        End Function

        ''--------------------------------------------------------------    
        '' <summary>
        '' 比較
        '' </summary>
        '' <param name="objInfo">比較オブジェクト</param>
        '' <remarks>true:同一 false:異なる</remarks>
        ''--------------------------------------------------------------    
        Public Function Equals(ByVal objInfo As CTsi) As Boolean
            ' Ordinal string comparison in member order, stopping at the first mismatch; objInfo
            ' must not be Nothing. The list is compared with CTsiCollection.Equals, so whether
            ' order or contents matter is decided by that class.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then Return False
                If Not Me.BoxNo.Equals(.BoxNo) Then Return False
                If Not Me.TsiList.Equals(.TsiList) Then Return False
                If Not Me.PrintAfterReceived.Equals(.PrintAfterReceived) Then Return False
                If Not Me.TsiConfiguration2.Equals(.TsiConfiguration2) Then Return False
                If Not TargetNo.Equals(.TargetNo) Then Return False
            End With
            Return True
        End Function


        ''--------------------------------------------------------------    
        '' <summary>
        '''  abbrに紐づいている運送情報設定が存在するかを返す
        ''' </summary>
        ''' <returns>true:存在する false:存在しない</returns>
        '' <param name="abbrNo">短縮No.</param>
        '' <remarks></remarks>
        ''--------------------------------------------------------------    
        Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean
            ' Linear scan of TsiList that returns True at the first CTsiSetting linked to abbrNo;
            ' an empty list returns False. For example, with three entries where only the second
            ' matches, the third is never checked.
            Dim value As Parameter.CTsiSetting
            For Each value In TsiList
                If value.IsLinkedToAbbr(abbrNo) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''--------------------------------------------------------------    
        '' <summary>
        ''  グループ先ロールに紐づいている運送情報設定が存在するかを返す
        '' </summary>
        '' <param name="groupAbbrNo">グループ短縮No.</param>
        '' <returns>true:存在する false:存在しない</returns>
        '' <remarks></remarks>
        ''--------------------------------------------------------------    
        Public Function IsLinkedToGroupAbbr(ByVal groupAbbrNo As String) As Boolean
            ' Same early-exit scan, delegating to CTsiSetting.IsLinkedToGroupAbbr. How a match is
            ' decided lives in that class.
            Dim value As Parameter.CTsiSetting
            For Each value In TsiList
                If value.IsLinkedToGroupAbbr(groupAbbrNo) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''--------------------------------------------------------------    
        '' <summary>
        '''  boxに紐づいている運送情報設定が存在するかを返す
        ''' </summary>
        '''<param name="boxID">BoxID</param>
        '''<returns>true:存在する false:存在しない</returns>
        ''' <remarks></remarks>
        ''--------------------------------------------------------------    
        Public Function IsLinkedToBox(ByVal boxID As String) As Boolean
            ' Same scan for a box ID. It returns False when no entry matches or the list is empty.
            Dim value As Parameter.CTsiSetting
            For Each value In TsiList
                If value.IsLinkedToBox(boxID) Then
                    Return True
                End If
            Next
            Return False
        End Function

        <Xml.Serialization.XmlIgnore()> Public Property IsPrintAfterReceived() As Boolean
            Get
                ' Unlike the CSecurity wrappers, an empty or Nothing value returns False without
                ' writing "Off" back. Reading therefore never changes what Equals compares.
                If Me.myPrintAfterReceived Is Nothing OrElse Me.myPrintAfterReceived.Length = 0 Then
                    Return False
                End If
                ' Exact, case-sensitive match: only "On" is true, while "Off" or any other text is
                ' false.
                If Me.myPrintAfterReceived.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes only "On" or "Off", so after any set the empty default is gone.
                If value Then
                    Me.myPrintAfterReceived = COMMON_ON
                Else
                    Me.myPrintAfterReceived = COMMON_OFF
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' 運送情報設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTsiInf
        ''' <summary>
        '''  Enable
        ''' </summary>
        ''' <remarks>Showme</remarks>
        Private myEnable As String

        ''' <summary>
        '''  指定したボックスが存在しない場合
        ''' </summary>
        ''' <remarks>Showme</remarks>
        Private myNotExistSpecifiedBox As String


        ''' <summary>
        ''' 運送情報設定
        ''' </summary>
        ''' <remarks>Showme</remarks>
        Private myTsiSetting As Parameter.CTsiSetting


        ''' <summary>
        '''  Enable
        ''' </summary>
        ''' <remarks>Showme</remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        '''  指定したボックスが存在しない場合
        ''' </summary>
        ''' <remarks>Showme</remarks>
        Public Property NotExistSpecifiedBox() As String
            Get
                Return myNotExistSpecifiedBox
            End Get
            Set(ByVal value As String)
                myNotExistSpecifiedBox = value
            End Set
        End Property

        ''' <summary>
        ''' 運送情報設定
        ''' </summary>
        ''' <remarks>Showme</remarks>
        Public Property SetTsiInf() As Parameter.CTsiSetting
            Get
                Return myTsiSetting
            End Get
            Set(ByVal value As Parameter.CTsiSetting)
                myTsiSetting = value
            End Set
        End Property


        Public Sub New()
            ' Defaults differ from CTsi. NotExistSpecifiedBox starts as "Print" here but as "" in
            ' CTsi, while Enable is the text "False" in both.
            myEnable = "False"
            myNotExistSpecifiedBox = "Print"
            myTsiSetting = New Parameter.CTsiSetting
        End Sub

        ''--------------------------------------------------------------    
        '' <summary>
        '' コピーを返す
        '' </summary>
        '' <returns>CTsiInf</returns>
        '' <remarks></remarks>
        ''--------------------------------------------------------------    
        Public Function Copy() As CTsiInf
            ' The single CTsiSetting is duplicated through its own Copy and must not be Nothing.
            ' The two strings are assigned directly.
            Dim objNewInfo As New CTsiInf
            With objNewInfo
                .Enable = Me.Enable
                .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
                .SetTsiInf = Me.SetTsiInf.Copy
            End With
            Return objNewInfo
        End Function

        ''--------------------------------------------------------------    
        '' <summary>
        '' 比較
        '' </summary>
        '' <param name="objInfo">比較オブジェクト</param>
        '' <remarks>true:同一 false:異なる</remarks>
        ''--------------------------------------------------------------    
        Public Function Equals(ByVal objInfo As CTsiInf) As Boolean
            ' Compares Enable, then NotExistSpecifiedBox, then the CTsiSetting, stopping at the
            ' first difference. objInfo and this instance's members must not be Nothing.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then Return False
                If Not Me.SetTsiInf.Equals(.SetTsiInf) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
