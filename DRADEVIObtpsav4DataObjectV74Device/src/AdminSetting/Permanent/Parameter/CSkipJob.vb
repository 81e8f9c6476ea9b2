' Keeps three switches, Fax, ExcludingFax and FaxJobPrioritySetting, as the strings "On" or "Off"
' so XmlSerializer writes them as text. Each is offered again as a Boolean through an XmlIgnore
' property that maps True to "On" and False to "Off". Copy builds a new instance from the three
' strings and Equals compares the same three, so a fresh copy of an instance with no Nothing field
' compares equal to its source until either side changes.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' [v3.5]機能/Scan To Folder を設定する CSkipJob クラス
    ''' </summary>
    ''' <remarks>[v3.5]CSkipJob クラスを追加
    ''' </remarks>
    Public Class CSkipJob

        '### <constant> ##############################################
        '### On/Off ⇔ 機能利用の有無 coding helper 
        Private Const COMMON_ON As String = "On"
        ''' <summary>
        ''' These are the only values the Boolean setters write; each getter returns True only for
        ''' COMMON_ON, so empty or any other text reads as False.
        ''' </summary>
        Private Const COMMON_OFF As String = "Off"
        '### </constant> #############################################

        '### <member> ################################################
        Private myFax As String
        Private myExcludingFax As String
        Private myFaxJobPrioritySetting As String
        '### </member> ###############################################

        '### <property> ##############################################
        Public Property Fax() As String
            Get
                Return myFax
            End Get
            Set(ByVal value As String)
                myFax = value
            End Set
        End Property
        Public Property ExcludingFax() As String
            Get
                Return myExcludingFax
            End Get
            Set(ByVal value As String)
                myExcludingFax = value
            End Set
        End Property
        Public Property FaxJobPrioritySetting() As String
            Get
                Return myFaxJobPrioritySetting
            End Get
            Set(ByVal value As String)
                myFaxJobPrioritySetting = value
            End Set
        End Property
        '### </property> #############################################

        '### <constructor> ###########################################
        Public Sub New()
            myFax = ""
            myExcludingFax = ""
            ' This field alone starts at "Off" rather than empty, the same value
            ' IsFaxJobPrioritySetting substitutes when it finds the field blank.
            myFaxJobPrioritySetting = COMMON_OFF
        End Sub
        '### </constructor> ##########################################

        '### <method> ################################################
        '# [機能]インスタンスの複製を行う。
        '# [戻値]複製の結果
        '# [機能説明]CSkipJobオブジェクトを複製する
        '# [備考]
        Public Function Copy() As CSkipJob

            Dim objInfo As New CSkipJob
            With objInfo
                .Fax = Fax
                .ExcludingFax = ExcludingFax
                .FaxJobPrioritySetting = FaxJobPrioritySetting
            End With
            Return (objInfo)

        End Function
        '# [機能]等値として比較する
        '# [戻値]比較の結果
        '# [機能説明]自己の値と引数で与えた特定クラスの値が等値かを判定する
        '# [備考]
        Public Function Equals(ByVal objInfo As CSkipJob) As Boolean

            ' objInfo and all three of this instance's fields must be non-Nothing, since
            ' String.Equals is called on each field. The comparison is ordinal and case-sensitive,
            ' so "on" and "On" differ, and the first mismatch returns False.
            With objInfo
                If Fax.Equals(.Fax) = False Then Return (False)
                If ExcludingFax.Equals(.ExcludingFax) = False Then Return (False)
                If FaxJobPrioritySetting.Equals(.FaxJobPrioritySetting) = False Then Return (False)
            End With
            Return (True)

        End Function
        '### </method> ###############################################

        '### <property> ##############################################
        <XmlIgnore()> _
        Public Property IsFaxJobPrioritySetting() As Boolean
            Get
                ' A Nothing or empty value is written back as "Off" before the test, so reading
                ' this property changes FaxJobPrioritySetting. An instance holding "" therefore no
                ' longer compares equal, after one read, to a copy taken before it.
                If myFaxJobPrioritySetting Is Nothing OrElse _
                   "".Equals(myFaxJobPrioritySetting) = True Then myFaxJobPrioritySetting = COMMON_OFF

                If myFaxJobPrioritySetting = COMMON_ON Then Return (True)

                Return (False)
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    ' Setting through the string property keeps the serialized text in step with
                    ' the Boolean.
                    FaxJobPrioritySetting = COMMON_ON
                Else
                    FaxJobPrioritySetting = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsFax() As Boolean
            Get
                ' Unlike IsFaxJobPrioritySetting, a Nothing or empty Fax reads as False and is not
                ' rewritten.
                If Fax Is Nothing OrElse _
                   "".Equals(Fax) = True Then Return (False)

                If Fax = COMMON_ON Then Return (True)

                Return (False)
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Fax = COMMON_ON
                Else
                    Fax = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEdgeAdjustmentExt() As Boolean
            Get
                ' This Boolean view wraps ExcludingFax; a Nothing or empty value reads as False
                ' and stays unchanged.
                If ExcludingFax Is Nothing OrElse _
                   "".Equals(ExcludingFax) = True Then Return (False)

                If ExcludingFax = COMMON_ON Then Return (True)

                Return (False)
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    ExcludingFax = COMMON_ON
                Else
                    ExcludingFax = COMMON_OFF
                End If
            End Set
        End Property
        '### </property> #############################################

    End Class 'CSkipJob
End Namespace
