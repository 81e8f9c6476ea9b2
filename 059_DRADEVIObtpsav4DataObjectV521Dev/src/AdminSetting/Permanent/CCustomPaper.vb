' Holds the custom paper switch, stored as the text "On" or "Off", together with a list of custom
' paper entries. It can copy itself and compare itself by value over both parts. The switch starts
' as "Off" and the list starts as a freshly constructed instance. IsCustomPaperSetting is a
' Boolean view of the same string field, so writing either property changes the other. It is
' excluded from XML serialization, so only the string is written. Equals looks at the list only
' while the switch reads as on.
Imports System
Imports System.Collections.Generic
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent

    ''' <summary>Custom Paper情報</summary>
    Public Class CCustomPaper

#Region "Constants"

        ''' <summary>Common ON</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>Common OFF</summary>
        Public Const COMMON_OFF As String = "Off"

#End Region

#Region "Member Variable"
        ''' <summary>
        ''' Raw text of the switch. The string setter stores any text unchecked, and only the exact
        ''' text "On" counts as enabled.
        ''' </summary>
        Private myCustomPaperSetting As String = COMMON_OFF
        Private myCustomPaperDataList As New CCustomPaperDataList()
#End Region

#Region "Property"
        ''' <summary>Custom Paper Setting</summary>
        Public Property CustomPaperSetting() As String
            Get
                Return myCustomPaperSetting
            End Get
            Set(ByVal Value As String)
                myCustomPaperSetting = Value
            End Set
        End Property

        ''' <summary>Custom Paper Setting List</summary>
        Public Property CustomPaperDataList() As CCustomPaperDataList
            Get
                Return myCustomPaperDataList
            End Get
            Set(ByVal Value As CCustomPaperDataList)
                myCustomPaperDataList = Value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' コピーを作成
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Overloads Function Copy() As CCustomPaper
            Dim objInfo As New CCustomPaper()
            With objInfo
                .CustomPaperSetting = Me.CustomPaperSetting
                ' The list goes through its own Copy instead of being assigned directly, so the
                ' new instance does not take over this instance's list reference.
                .CustomPaperDataList = Me.CustomPaperDataList.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' 同値かを判断する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>判断結果[True:同値/False:非同値]</returns>
        Public Overloads Function Equals(ByVal objInfo As CCustomPaper) As Boolean
            With objInfo

                ' This is an ordinal, case-sensitive string comparison, so "Off" and "off" make
                ' the two objects unequal. objInfo must not be Nothing, because its members are
                ' read.
                If Me.CustomPaperSetting.Equals(.CustomPaperSetting) = False Then _
                   Return False

                ' While the switch is off the lists are ignored, so two instances that are both
                ' "Off" but hold different entries still compare equal.
                If Me.IsCustomPaperSetting = True Then
                    If Me.CustomPaperDataList.Equals(.CustomPaperDataList) = False _
                        Then Return False
                End If

            End With
            Return True
        End Function

        ''' <summary>Custom Paper Setting On/Off check</summary>
        <XmlIgnore()> _
        Public Property IsCustomPaperSetting() As Boolean
            Get
                ' The getter rewrites a Nothing or empty field to "Off", so reading this property
                ' can change what CustomPaperSetting returns afterwards.
                If String.IsNullOrEmpty(myCustomPaperSetting) = True Then myCustomPaperSetting = COMMON_OFF

                ' This is an exact, case-sensitive match: "On" gives True, while "ON" or "on"
                ' gives False.
                If myCustomPaperSetting.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.CustomPaperSetting = COMMON_ON
                Else
                    Me.CustomPaperSetting = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
