' Wraps the raw port settings list so that it serializes under a RawPort type. Copy duplicates the
' list through the list's own Copy, Equals defers to the list's Equals, and GetItemByIndex finds
' an entry by its Index text.
Option Strict On
Imports System

Namespace AdminSetting.Network
#Region "CRawPort"

    ''' <summary>
    ''' This class provides storage function and display function of rawport setting
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="RawPort")> Public Class CRawPort

        Private myPortSettingList As New Parameter.CPortSettingList

        Public Const PortSettingList_MAX As Integer = 6                     'Max number of the PortInfo node

        'ACCESSOR FOR PROPERTIES

#Region "Accessor"

        ''' <summary>
        ''' The XmlElement attribute writes this list as a PortInfoList element instead of using the
        ''' property name.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="PortInfoList")> Public Property PortSettingList() As Parameter.CPortSettingList
            Get
                Return myPortSettingList
            End Get
            Set(ByVal Value As Parameter.CPortSettingList)
                Me.myPortSettingList = Value
            End Set
        End Property

#End Region

#Region "New"

        Public Sub New()
            MyBase.New()

        End Sub

#End Region

#Region "Function"

        Public Function Copy() As CRawPort

            Dim objInfo As New CRawPort()

            With objInfo
                .PortSettingList = PortSettingList.Copy()
            End With

            Return (objInfo)

        End Function

        Public Function Equals(ByVal objInfo As CRawPort) As Boolean

            With objInfo
                If Me.PortSettingList.Equals(.PortSettingList) = False Then

                    Return (False)

                End If
            End With

            Return (True)

        End Function

        ''' <summary>
        ''' Scans the list in order and returns the first entry whose Index equals _Index, so if two
        ''' entries share an Index the earlier one wins; with no match it returns Nothing. Example:
        ''' for entries with Index "1" and "2", asking for "2" returns the second entry and asking
        ''' for "3" returns Nothing.
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As Parameter.CPortSetting
            For i As Integer = 0 To Me.myPortSettingList.Count - 1 Step 1
                If Me.myPortSettingList.Item(i).Index = _Index Then
                    Return Me.myPortSettingList.Item(i)
                End If
            Next
            Return Nothing
        End Function

#End Region

    End Class

#End Region

End Namespace
