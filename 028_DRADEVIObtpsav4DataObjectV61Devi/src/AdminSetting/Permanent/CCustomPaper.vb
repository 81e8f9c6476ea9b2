' Holds a custom-paper switch, stored as the text "On" or "Off", together with a list of custom
' paper entries. The Boolean IsCustomPaperSetting property reads and writes that text. Equals uses
' it to decide whether the list matters: when the switch is off, two objects with the same switch
' text are equal whatever their lists hold, and when it is on, their lists must also be equal.
' Copy duplicates the switch text and asks the list for its own copy.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    Public Class CCustomPaper
        ''' <summary>Custom paper setting ON</summary>
        ''' <remarks></remarks>
        Public Const COMMON_ON As String = "On"

        ''' <summary>Custom paper setting OFF</summary>
        ''' <remarks></remarks>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Switch text. Only the exact value "On" counts as set.
        ''' </summary>
        Private myCustomPaperSetting As String

        Private myCustomPaperDataList As CCustomPaperDataList

        Public Property CustomPaperSetting() As String
            Get
                Return myCustomPaperSetting
            End Get
            Set(ByVal value As String)
                myCustomPaperSetting = value
            End Set
        End Property

        Public Property CustomPaperDataList() As CCustomPaperDataList
            Get
                Return myCustomPaperDataList
            End Get
            Set(ByVal value As CCustomPaperDataList)
                myCustomPaperDataList = value
            End Set
        End Property

        Public Sub New()
            ' A new object starts switched off with an empty list, so both properties stay
            ' non-null until a setter replaces them.
            myCustomPaperSetting = COMMON_OFF
            myCustomPaperDataList = New CCustomPaperDataList
        End Sub

        Public Function Copy() As CCustomPaper
            Dim objInfo As New CCustomPaper

            With objInfo
                .CustomPaperSetting = Me.CustomPaperSetting
                ' The list goes through its own Copy method, while the switch string is assigned
                ' directly.
                .CustomPaperDataList = Me.CustomPaperDataList.Copy()
            End With

            Return objInfo

        End Function

        Public Overloads Function Equals(ByVal objInfo As CCustomPaper) As Boolean
            With objInfo
                ' objInfo and Me.CustomPaperSetting must not be Nothing. The switch text is
                ' compared ordinally and case-sensitively, so "On" and "on" differ here.
                If Me.CustomPaperSetting.Equals(.CustomPaperSetting) = False Then Return False

                If True = Me.IsCustomPaperSetting() _
                    AndAlso False = Me.CustomPaperDataList.Equals(.CustomPaperDataList) Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' Custom paper setting is set or not OFF : not ON:set
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsCustomPaperSetting() As Boolean
            Get
                ' Reading this property has a side effect: a Nothing or empty switch is rewritten
                ' in the field as "Off". After that, only the exact text "On" returns True, so
                ' "on" or "ON" read as False.
                If String.IsNullOrEmpty(myCustomPaperSetting) = True Then
                    myCustomPaperSetting = COMMON_OFF
                End If
                If myCustomPaperSetting.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myCustomPaperSetting = COMMON_ON
                Else
                    myCustomPaperSetting = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
