' Stores whether custom paper is enabled as an "On"/"Off" string, next to a list of custom paper
' data. A Boolean view of that flag is also offered, and XML serialization skips it. The
' constructor starts the flag at "Off" with an empty list. Copy duplicates the flag string and
' takes the list's Copy result. Equals looks at the list only when the flag reads as On.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    Public Class CCustomPaper

        'Const
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ' CustomPaper
        Private myCustomPaperSetting As String
        Private myCustomPaperDataList As CCustomPaperDataList
        ' -----------------------------------------------------------------------------
        '   Property
        ' -----------------------------------------------------------------------------
        ' CustomPaper
        Public Property CustomPaperSetting() As String
            Get
                Return Me.myCustomPaperSetting
            End Get
            Set(ByVal Value As String)
                Me.myCustomPaperSetting = Value
            End Set
        End Property

        Public Property CustomPaperDataList() As CCustomPaperDataList
            Get
                Return Me.myCustomPaperDataList
            End Get
            Set(ByVal Value As CCustomPaperDataList)
                Me.myCustomPaperDataList = Value
            End Set
        End Property


        ' -----------------------------------------------------------------------------
        '   Constructor
        ' -----------------------------------------------------------------------------
        Public Sub New()

            ' CustomPaper
            Me.myCustomPaperSetting = COMMON_OFF
            ' Starts with a list that is not Nothing, so Copy and Equals can call into it on a new
            ' instance.
            Me.myCustomPaperDataList = New CCustomPaperDataList

        End Sub
        ' -----------------------------------------------------------------------------
        '   Copy Method
        ' -----------------------------------------------------------------------------
        Public Function Copy() As CCustomPaper
            Dim objCCustomPaper As New CCustomPaper

            ' CustomPaper
            objCCustomPaper.CustomPaperSetting = Me.CustomPaperSetting
            objCCustomPaper.CustomPaperDataList = Me.CustomPaperDataList.Copy

            Return objCCustomPaper
        End Function

        ' -----------------------------------------------------------------------------
        '   Compare Method
        ' -----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CCustomPaper) As Boolean
            ' The flag strings are compared first, case-sensitively. The list is compared only
            ' when this instance's flag is On. For example, two objects that are both "Off" but
            ' hold different lists compare equal, while two "On" objects with different lists do
            ' not.
            With objInfo

                If Not Me.CustomPaperSetting.Equals(.CustomPaperSetting) Then Return False
                If (Me.IsCustomPaperSetting) Then
                    If (Not Me.CustomPaperDataList.Equals(.CustomPaperDataList)) Then Return False
                End If


            End With
            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsCustomPaperSetting() As Boolean
            Get
                ' The getter rewrites a Nothing or empty flag to "Off" in the field itself, so
                ' reading this property changes CustomPaperSetting. Only the exact string "On"
                ' gives True; "on" or "ON" read as False.
                If String.IsNullOrEmpty(myCustomPaperSetting) Then
                    myCustomPaperSetting = COMMON_OFF
                End If
                If (Me.myCustomPaperSetting.Equals(COMMON_ON)) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If (value) Then
                    Me.myCustomPaperSetting = COMMON_ON
                Else
                    Me.myCustomPaperSetting = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
