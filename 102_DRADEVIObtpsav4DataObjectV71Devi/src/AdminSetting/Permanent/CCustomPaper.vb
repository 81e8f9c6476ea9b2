' Stores a custom paper switch as the text "On" or "Off", together with a list of custom paper
' entries. The Boolean view IsCustomPaperSetting reads and writes that same text. It is kept out
' of XML serialization, so only the string form is saved. Equals uses the switch to decide whether
' the entry list matters at all.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
    Public Class CCustomPaper

#Region " Const "
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region
#Region " Property "
        Private myCustomPaperSetting As String
        Private myCustomPaperDataList As CCustomPaperDataList

#End Region

#Region "Public Members Functions"

        ''' <summary>
        ''' A new instance starts switched off, with a newly constructed entry list.
        ''' </summary>
        Public Sub New()
            Me.myCustomPaperSetting = COMMON_OFF
            Me.myCustomPaperDataList = New CCustomPaperDataList
        End Sub

        Public Function Copy() As CCustomPaper
            Dim objCopy As New CCustomPaper
            objCopy.CustomPaperSetting = Me.CustomPaperSetting
            objCopy.CustomPaperDataList = Me.CustomPaperDataList.Copy
            Return objCopy
        End Function

        ''' <summary>
        ''' The switch texts must match exactly, including case. The entry lists are compared only
        ''' when this side reads "On", so two instances both set to "Off" count as equal even if
        ''' their lists differ.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCustomPaper) As Boolean
            With objInfo
                If Not Me.CustomPaperSetting.Equals(.CustomPaperSetting) Then Return False
                If Me.IsCustomPaperSetting Then
                    If Not Me.CustomPaperDataList.Equals(.CustomPaperDataList) Then Return False
                End If
            End With
            Return True
        End Function

#End Region

#Region "Public Property "

        ''' <summary>
        ''' Custom Paper Setting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CustomPaperSetting() As String
            Get
                Return Me.myCustomPaperSetting
            End Get
            Set(ByVal value As String)
                Me.myCustomPaperSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Custom Paper Data List
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CustomPaperDataList() As CCustomPaperDataList
            Get
                Return Me.myCustomPaperDataList
            End Get
            Set(ByVal value As CCustomPaperDataList)
                Me.myCustomPaperDataList = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsCustomPaperSetting() As Boolean
            Get
                ' Nothing or an empty string is rewritten to "Off" in the field itself, so reading
                ' this property also normalises the stored text.
                If String.IsNullOrEmpty(Me.myCustomPaperSetting) Then
                    Me.myCustomPaperSetting = COMMON_OFF
                End If
                ' The match is case-sensitive: a stored "on" reads as False.
                If Me.myCustomPaperSetting.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myCustomPaperSetting = COMMON_ON
                Else
                    Me.myCustomPaperSetting = COMMON_OFF
                End If
            End Set
        End Property


#End Region
    End Class
End Namespace
