' Holds one custom paper setting as an "On"/"Off" string plus a list of custom paper data, with a
' Boolean view (IsCustomPaperSetting) that maps to and from that string and is left out of XML
' serialization. The constructor starts at "Off" with a new list. Copy builds a fresh instance and
' fills it from this one. Equals compares the string first and looks at the list only when the
' setting reads as on. Reading IsCustomPaperSetting also replaces a Nothing or empty string with
' "Off", so a read can change what is later compared or serialized.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent

    Public Class CCustomPaper
#Region "Definition"
        ''' <summary>
        ''' These are the stored forms of the flag. IsCustomPaperSetting matches them
        ''' case-sensitively, so "on" or "ON" read as False.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "Variable Declaration"
        ''' <summary>
        ''' Custom Paper settings
        ''' </summary>
        ''' <remarks></remarks>
        Private myCustomPaperSetting As String
        ''' <summary>
        ''' Equals compares this list only while the setting is on.
        ''' </summary>
        Private myCustomPaperDataList As CCustomPaperDataList
#End Region

#Region "Property"
        ''' <summary>
        ''' Custom Paper settings
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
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
#End Region

#Region "Constructor"
        Public Sub New()
            ' Starts off, so a fresh instance has IsCustomPaperSetting False and Equals ignores
            ' its list.
            myCustomPaperSetting = CCustomPaper.COMMON_OFF
            myCustomPaperDataList = New CCustomPaperDataList
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCustomPaper
            Dim objCustomPaper As New CCustomPaper

            With objCustomPaper
                .CustomPaperSetting = Me.CustomPaperSetting
                ' The list comes from the list's own Copy and replaces the one the constructor
                ' just created.
                .CustomPaperDataList = Me.CustomPaperDataList.Copy
            End With

            Return objCustomPaper
        End Function

        ''' <summary>
        ''' Check identity
        ''' </summary>
        ''' <param name="objInfo">object</param>
        ''' <returns>False means not same</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCustomPaper) As Boolean
            ' objInfo and this instance's CustomPaperSetting must both be set, because members are
            ' read and Equals is called on them. The strings are compared ordinally first.
            With objInfo
                If Me.CustomPaperSetting.Equals(.CustomPaperSetting) = False Then
                    Return False
                End If
                ' The lists matter only when the setting is on. Two instances both at "Off" with
                ' different lists return True, while two at "On" with different lists return
                ' False.
                If Me.IsCustomPaperSetting = True Then
                    If Me.CustomPaperDataList.Equals(.CustomPaperDataList) = False Then
                        Return False
                    End If
                End If
            End With
            Return True
        End Function

#End Region

#Region "Property[IsCustomPaperSetting]"
        ''' <summary>
        ''' Custom Paper settings
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsCustomPaperSetting() As Boolean
            Get
                ' Nothing or empty is normalised into the field itself, not just into the result.
                If String.IsNullOrEmpty(myCustomPaperSetting) = True Then
                    myCustomPaperSetting = CCustomPaper.COMMON_OFF
                End If
                If myCustomPaperSetting.Equals(CCustomPaper.COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myCustomPaperSetting = CCustomPaper.COMMON_ON
                Else
                    myCustomPaperSetting = CCustomPaper.COMMON_OFF
                End If
            End Set
        End Property
#End Region
    End Class
End Namespace
