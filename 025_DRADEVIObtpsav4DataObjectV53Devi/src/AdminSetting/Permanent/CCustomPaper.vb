' Stores the custom-paper switch as the string On or Off together with a list of custom-paper
' data, and exposes a Boolean view of the switch through IsCustomPaperSetting. The string property
' is what XML serialization writes, while the Boolean view is excluded from serialization and
' reads and writes the same field. Equals uses that view to decide whether the data list takes
' part in the comparison at all.
Namespace AdminSetting.Permanent
    ''' <summary>class contains Custom Paper information</summary>
    Public Class CCustomPaper

        ''' <summary>
        ''' Starts at Off, so a new object reads as switched off until a caller sets On.
        ''' </summary>
        Private myCustomPaperSetting As String = COMMON_OFF
        Private myCustomPaperDataList As New CCustomPaperDataList

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>[Input area] [xsd:string]:[256/4]</summary>
        ''' <remarks></remarks>
        Public Property CustomPaperSetting() As String
            Get
                Return Me.myCustomPaperSetting
            End Get
            Set(ByVal value As String)
                Me.myCustomPaperSetting = value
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
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCustomPaper
            Dim cls As New CCustomPaper
            With cls
                .CustomPaperSetting = Me.CustomPaperSetting
                .CustomPaperDataList = Me.CustomPaperDataList.Copy()
            End With
            Return cls
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCustomPaper) As Boolean
            With objInfo
                ' Ordinal, case-sensitive comparison: On against on counts as a difference.
                If (Not Me.CustomPaperSetting.Equals(.CustomPaperSetting)) Then
                    Return False
                ElseIf (Me.IsCustomPaperSetting AndAlso _
                   Not Me.CustomPaperDataList.Equals(.CustomPaperDataList)) Then
                    Return False
                End If
            End With

            Return True
        End Function

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsCustomPaperSetting() As Boolean
            Get
                ' Reading this property writes the field: Nothing or an empty string is replaced
                ' by Off before the test and stays stored that way afterwards.
                If (String.IsNullOrEmpty(Me.myCustomPaperSetting)) Then
                    Me.myCustomPaperSetting = COMMON_OFF
                End If
                ' Exact match only, so on or ON read as False here.
                If (Me.myCustomPaperSetting.Equals(COMMON_ON)) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Stores only the two canonical values, so a switch set this way always matches
                ' another set the same way under Equals.
                If (value) Then
                    Me.myCustomPaperSetting = COMMON_ON
                Else
                    Me.myCustomPaperSetting = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
