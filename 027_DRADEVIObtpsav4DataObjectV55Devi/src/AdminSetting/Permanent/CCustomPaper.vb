' Keeps an On/Off custom-paper switch as a string, together with a list of custom paper data. It
' also offers a Boolean view of the switch that is excluded from XML serialization, so only the
' string form is serialized. Copy transfers the string and a copy of the list. Equals ignores the
' list whenever the switch is not exactly COMMON_ON.
Namespace AdminSetting.Permanent

    Public Class CCustomPaper

#Region "定数定義"
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region

        ''' <summary>
        ''' Starts as COMMON_OFF, so a new instance reports IsCustomPaperSetting as False and Equals
        ''' skips the list.
        ''' </summary>
        Private myCustomPaperSetting As String = COMMON_OFF
        Private myCustomPaperDataList As New CCustomPaperDataList

#Region "Propaty"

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
                Return myCustomPaperDataList
            End Get
            Set(ByVal Value As CCustomPaperDataList)
                myCustomPaperDataList = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsCustomPaperSetting() As Boolean
            Get
                ' Reading the flag rewrites an empty or Nothing setting to COMMON_OFF in the field
                ' itself. The getter therefore has a side effect that later CustomPaperSetting
                ' reads and Equals calls can see.
                If String.IsNullOrEmpty(Me.myCustomPaperSetting) Then
                    Me.myCustomPaperSetting = COMMON_OFF
                End If
                ' Exact, case-sensitive match, so "ON" or "on" read as False.
                If Me.myCustomPaperSetting.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myCustomPaperSetting = COMMON_ON
                Else
                    Me.myCustomPaperSetting = COMMON_OFF
                End If
            End Set
        End Property

        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region "Method"


        Public Function Copy() As CCustomPaper
            Dim classClone As New CCustomPaper

            With classClone
                .CustomPaperSetting = Me.CustomPaperSetting
                .CustomPaperDataList = Me.CustomPaperDataList.Copy
            End With

            Return classClone
        End Function

        Public Function Equals(ByVal objInfo As CCustomPaper) As Boolean
            Dim CommoninfoDest As CCustomPaper = objInfo

            If Not (Me.CustomPaperSetting.Equals(CommoninfoDest.CustomPaperSetting)) Then Return False
            ' The list is compared only when the switch is On, so two Off instances with different
            ' lists are equal. The setting strings already matched at this point, so checking only
            ' this side is enough.
            If Me.IsCustomPaperSetting = True Then
                If Not (Me.CustomPaperDataList.Equals(CommoninfoDest.CustomPaperDataList)) Then Return False
            End If

            Return True
        End Function

#End Region

    End Class

End Namespace
