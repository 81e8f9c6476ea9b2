Namespace AdminSetting.Permanent
''' <summary>
''' Permanent - Click Custom Paper button in Printer Menu.
''' </summary>
Public Class CCustomPaper

    ' Common Constant
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"

#Region "Members"
    ''' <summary>
    ''' Starts as Off, so a new instance reads IsCustomPaperSetting as False and Equals skips
    ''' comparing the data lists.
    ''' </summary>
    Private myCustomPaperSetting As String = COMMON_OFF

    ''' <summary>
    ''' Created up front so Copy and Equals can call into the list on a new instance; setting the
    ''' property to Nothing breaks both.
    ''' </summary>
    Private myCustomPaperDataList As New CCustomPaperDataList
#End Region

    ''' <summary>
    ''' On : use Custom Paper
    ''' Off : Do not use Custom Paper
    ''' </summary>
    Public Property CustomPaperSetting() As String
        Get
            Return myCustomPaperSetting
        End Get
        Set(ByVal Value As String)
            myCustomPaperSetting = Value
        End Set
    End Property

    ''' <summary>
    ''' Each Custom Paper Setting Information.
    ''' </summary>
    Public Property CustomPaperDataList() As CCustomPaperDataList
        Get
            Return myCustomPaperDataList
        End Get
        Set(ByVal Value As CCustomPaperDataList)
            myCustomPaperDataList = Value
        End Set
    End Property

    ''' <summary>
    ''' Copy this instance of [CCustomPaper].
    ''' </summary>
    ''' <returns>CCustomPaper</returns>
    Public Function Copy() As CCustomPaper
        Dim objCopy As New CCustomPaper

        With objCopy
            .CustomPaperSetting = CustomPaperSetting
            ' The list goes through its own Copy instead of being shared by reference with this
            ' instance.
            .CustomPaperDataList = CustomPaperDataList.Copy()
        End With

        Return objCopy
    End Function

    ''' <summary>
    ''' Compare the current [CCustomPaper] with another [CCustomPaper].
    ''' </summary>
    ''' <returns>Boolean</returns>
    Public Overloads Function Equals(ByVal objInfo As CCustomPaper) As Boolean
        With objInfo
            ' Exact, case-sensitive text comparison made before the list check; CustomPaperSetting
            ' on this instance must not be Nothing.
            If Not (Me.CustomPaperSetting.Equals(.CustomPaperSetting)) Then
                Return False
            End If

            'Custom Paper List value has not validate when Custom Paper is off.
            If Me.IsCustomPaperSetting Then
                ' The flags already matched above, so when both are Off, different lists still
                ' count as equal.
                If Not (Me.CustomPaperDataList.Equals(.CustomPaperDataList)) Then
                    Return False
                End If
            End If

        End With

        Return True
    End Function

#Region "Logic Property"

    <Xml.Serialization.XmlIgnore()> _
    Public Property IsCustomPaperSetting() As Boolean
        Get
            ' Reading this property rewrites a null or empty setting to Off. The match is exact,
            ' so "on" reads as False.
            If String.IsNullOrEmpty(myCustomPaperSetting) Then
                myCustomPaperSetting = COMMON_OFF
            End If
            If myCustomPaperSetting.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myCustomPaperSetting = COMMON_ON
            Else
                myCustomPaperSetting = COMMON_OFF
            End If
        End Set
    End Property

#End Region

End Class
End Namespace
