' Holds a custom paper switch, stored as the string "On" or "Off", together with a list of custom
' paper entries, and supports copying and comparison. The string field is what gets stored and
' compared. IsCustomPaperSetting gives a Boolean view of that field and is excluded from XML
' serialization. A new instance starts switched off with a new data list. Equals looks at the list
' only when this side is switched on.
Namespace AdminSetting.Permanent
''' <summary>
''' CustomPaper permanentinfoŕÇëŠ
''' </summary>
Public Class CCustomPaper
    ''' <summary>CustomPaper Setting(Listä„ČÁ)</summary>
    Private myCustomPaperSetting As String
    ''' <summary>CustomPaper DataList</summary>
    Private myCustomPaperDataList As CCustomPaperDataList

    ''<summary>̏ëek</summary>
    Public Const COMMON_ON As String = "On"          'On
    Public Const COMMON_OFF As String = "Off"        'Off


    ''' <summary>CustomPaper Setting(Listä„ČÁ)</summary>
    Public Property CustomPaperSetting() As String
        Get
            Return myCustomPaperSetting
        End Get
        Set(ByVal Value As String)
            myCustomPaperSetting = Value
        End Set
    End Property

    ''' <summary>CustomPaper DataList</summary>
    Public Property CustomPaperDataList() As CCustomPaperDataList
        Get
            Return myCustomPaperDataList
        End Get
        Set(ByVal Value As CCustomPaperDataList)
            myCustomPaperDataList = Value
        End Set
    End Property

    ''' <summary>
    ''' RFC XOá
    ''' </summary>
    Public Sub New()
        myCustomPaperSetting = COMMON_OFF
        myCustomPaperDataList = New CCustomPaperDataList
    End Sub

    ''' <summary>
    ''' Ě¸R[s[
    ''' </summary>
    Public Function Copy() As CCustomPaper
        Dim obj As New CCustomPaper
        With obj
            ' The string is assigned as stored, and the list goes through its own Copy, so the
            ' copy keeps any unusual switch text unchanged.
            .CustomPaperSetting = CustomPaperSetting
            .CustomPaperDataList = CustomPaperDataList.Copy
        End With
        Return obj
    End Function


    ''' <summary>
    ''' ŰŔČ_ĚăĘmF
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CCustomPaper) As Boolean
        With objInfo
            'CustomPaper Setting(Listä„ČÁ)
            If CustomPaperSetting.Equals(.CustomPaperSetting) = False Then
                Return False
            End If

            ''CustomPaper DataList
            If Me.IsCustomPaperSetting Then
                If CustomPaperDataList.Equals(.CustomPaperDataList) = False Then
                    Return False
                End If
            End If

        End With

        Return True
    End Function

    ''' <summary>
    ''' CustomPaperSetting^vpeB
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> Public Property IsCustomPaperSetting() As Boolean
        Get
            ' A Nothing or empty switch is rewritten to "Off" as a side effect of reading, so a
            ' get can change the stored field.
            If String.IsNullOrEmpty(myCustomPaperSetting) = True Then
                myCustomPaperSetting = COMMON_OFF
            End If

            ' The comparison is case-sensitive, so a stored "on" or "ON" reads as False.
            If myCustomPaperSetting.Equals(COMMON_ON) = True Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                myCustomPaperSetting = COMMON_ON
            Else
                myCustomPaperSetting = COMMON_OFF
            End If
        End Set
    End Property

End Class
End Namespace
