' Holds a group of permanent settings: an enable flag and box/target numbers kept as text, a
' CTsiCollection, a PrintAfterReceived switch and a CTsiConfiguration2 object. The IsLinkedTo*
' queries walk TsiList and ask each CTsiSetting in turn, returning True at the first one that
' reports a match. Copy replaces both nested objects with their own Copy results, and Equals
' compares all seven members in order. Unlike the Is* getters in CSecurity, IsPrintAfterReceived
' reads without rewriting the stored text.
Namespace AdminSetting.Permanent
Public Class CTsi

    ''' <summary>
    ''' Private here, unlike the public pair in the other two classes; they are what
    ''' IsPrintAfterReceived writes and compares.
    ''' </summary>
    Private Const COMMON_ON As String = "On"
    Private Const COMMON_OFF As String = "Off"

    ''' <summary>
    ''' Starts as the text "False" and is copied and compared only as a string; no Boolean view is
    ''' provided for it in this class.
    ''' </summary>
    Private myEnable As String = "False"
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
        End Set
    End Property

    Private myNotExistSpecifiedBox As String = ""
    Public Property NotExistSpecifiedBox() As String
        Get
            Return myNotExistSpecifiedBox
        End Get
        Set(ByVal value As String)
            myNotExistSpecifiedBox = value
        End Set
    End Property

    Private myBoxNo As String = ""
    Public Property BoxNo() As String
        Get
            Return myBoxNo
        End Get
        Set(ByVal value As String)
            myBoxNo = value
        End Set
    End Property

    Private myTargetNo As String = ""
    Public Property TargetNo() As String
        Get
            Return myTargetNo
        End Get
        Set(ByVal value As String)
            myTargetNo = value
        End Set
    End Property

    ''' <summary>
    ''' Created eagerly; the IsLinkedTo* methods enumerate it, so it must not be set to Nothing.
    ''' </summary>
    Private myTsiList As New Parameter.CTsiCollection
    Public Property TsiList() As Parameter.CTsiCollection
        Get
            Return myTsiList
        End Get
        Set(ByVal value As Parameter.CTsiCollection)
            myTsiList = value
        End Set
    End Property

    Private myPrintAfterReceived As String = ""
    Public Property PrintAfterReceived() As String
        Get
            Return myPrintAfterReceived
        End Get
        Set(ByVal value As String)
            myPrintAfterReceived = value
        End Set
    End Property

    Private myTsiConfiguration2 As New Parameter.CTsiConfiguration2
    Public Property TsiConfiguration2() As Parameter.CTsiConfiguration2
        Get
            Return myTsiConfiguration2
        End Get
        Set(ByVal value As Parameter.CTsiConfiguration2)
            myTsiConfiguration2 = value
        End Set
    End Property


    ''' <summary>
    ''' TsiList and TsiConfiguration2 are replaced by the objects their own Copy returns, so the
    ''' result does not hold the same instances as this one. The strings are shared, which is
    ''' harmless because they are immutable.
    ''' </summary>
    Public Function Copy() As CTsi
        Dim retObj As New CTsi
        With retObj
            .Enable = Me.Enable
            .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
            .BoxNo = Me.BoxNo
            .TsiList = Me.TsiList.Copy
            .PrintAfterReceived = Me.PrintAfterReceived
            .TsiConfiguration2 = Me.TsiConfiguration2.Copy
            .TargetNo = Me.TargetNo
        End With
        Return retObj
    End Function

    ''' <summary>
    ''' Overload typed to CTsi. objInfo and every string field of this instance must be non-Nothing,
    ''' and whether TsiList matches depends on CTsiCollection's own Equals.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CTsi) As Boolean
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then Return False
            If Not Me.BoxNo.Equals(.BoxNo) Then Return False
            If Not Me.TsiList.Equals(.TsiList) Then Return False
            If Not Me.PrintAfterReceived.Equals(.PrintAfterReceived) Then Return False
            If Not Me.TsiConfiguration2.Equals(.TsiConfiguration2) Then Return False
            If Not Me.TargetNo.Equals(.TargetNo) Then Return False

            Return True
        End With
    End Function

#Region " IsLinkedToAbbr"
    ''' <summary>
    ''' 指定短縮番号参照の検索文字列にマッチする文字列を含んでいるか
    ''' </summary>
    Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean

        ' Stops at the first setting whose own check matches, and an empty list gives False. The
        ' matching rule itself is in CTsiSetting.IsLinkedToAbbr.
        For Each tsiSetting As Parameter.CTsiSetting In TsiList
            If tsiSetting.IsLinkedToAbbr(abbrNo) Then
                Return True
            End If
        Next

        Return False
    End Function
#End Region

#Region " IsLinkedToGroupAbbr"
    ''' <summary>
    ''' 指定短縮番号参照の検索文字列にマッチする文字列を含んでいるか
    ''' </summary>
    Public Function IsLinkedToGroupAbbr(ByVal groupAbbrNo As String) As Boolean

        ' Same first-match scan as IsLinkedToAbbr, delegating to CTsiSetting.IsLinkedToGroupAbbr.
        For Each tsiSetting As Parameter.CTsiSetting In TsiList
            If tsiSetting.IsLinkedToGroupAbbr(groupAbbrNo) Then
                Return True
            End If
        Next

        Return False
    End Function
#End Region

#Region " IsLinkedToBox"
    ''' <summary>
    ''' 指定ボックス番号と合致する場合、True返却
    ''' </summary>
    Public Function IsLinkedToBox(ByVal boxID As String) As Boolean

        ' Same first-match scan, delegating to CTsiSetting.IsLinkedToBox with the boxID as given.
        For Each tsiSetting As Parameter.CTsiSetting In TsiList
            If tsiSetting.IsLinkedToBox(boxID) Then
                Return True
            End If
        Next

        Return False
    End Function
#End Region


    ''' <summary>
    ''' 封書を印刷するかどうか
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsPrintAfterReceived() As Boolean
        Get
            ' Unlike the CSecurity getters, a Nothing or zero-length field is reported as False
            ' without being rewritten, so reading this property never changes the stored text.
            ' Only exact COMMON_ON reads as True.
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
            ' The setter always writes COMMON_ON or COMMON_OFF, so after any assignment here the
            ' field is no longer zero-length.
            If value Then
                myPrintAfterReceived = COMMON_ON
            Else
                myPrintAfterReceived = COMMON_OFF
            End If
        End Set
    End Property


End Class
End Namespace
