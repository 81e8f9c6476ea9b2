' Holds an Enable flag, two option strings and a CTsiCollection of CTsiSetting entries as one part
' of the permanent administrator configuration. The IsLinkedTo* methods pass an abbrNo,
' groupAbbrNo or boxID to each entry's matching method and stop at the first entry that reports a
' link. Copy deep-copies the collection through its own Copy, and Equals compares the four fields
' in declaration order.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CTsi
        Private myEnable As String
        Private myNotExistSpecifiedBox As String
        Private myTsiList As CTsiCollection
        Private myPrintAfterReceived As String
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property NotExistSpecifiedBox() As String
            Get
                Return myNotExistSpecifiedBox
            End Get
            Set(ByVal Value As String)
                myNotExistSpecifiedBox = Value
            End Set
        End Property
        Public Property TsiList() As CTsiCollection
            Get
                Return myTsiList
            End Get
            Set(ByVal Value As CTsiCollection)
                myTsiList = Value
            End Set
        End Property
        Public Property PrintAfterReceived() As String
            Get
                Return myPrintAfterReceived
            End Get
            Set(ByVal Value As String)
                myPrintAfterReceived = Value
            End Set
        End Property
        ''' <summary>
        ''' Enable starts as Boolean.FalseString and the list as a new collection, so the
        ''' IsLinkedTo* methods can iterate it without a Nothing check.
        ''' </summary>
        Public Sub New()
            myEnable = System.Boolean.FalseString
            myNotExistSpecifiedBox = ""
            myTsiList = New CTsiCollection
            myPrintAfterReceived = ""
        End Sub
        Public Function Copy() As CTsi
            Dim newobjInfo As New CTsi

            With newobjInfo
                .Enable = Me.Enable
                .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
                .TsiList = Me.TsiList.Copy()
                .PrintAfterReceived = Me.PrintAfterReceived

            End With

            Return newobjInfo
        End Function

        ''' <summary>
        ''' Overloads Object.Equals. Strings compare ordinally and case-sensitively, and TsiList
        ''' compares through the collection's Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTsi) As Boolean

            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then Return False
                If Not TsiList.Equals(.TsiList) Then Return False
                If Not PrintAfterReceived.Equals(.PrintAfterReceived) Then Return False
            End With
            Return True

        End Function
        ''' <summary>
        ''' Linear scan that returns True at the first CTsiSetting linked to abbrNo, and False for
        ''' an empty list or no match; the two methods below follow the same pattern.
        ''' </summary>
        Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean
            For Each work As CTsiSetting In TsiList
                If work.IsLinkedToAbbr(abbrNo) Then Return True
            Next
            Return False
        End Function

        Public Function IsLinkedToGroupAbbr(ByVal groupAbbrNo As String) As Boolean
            For Each work As CTsiSetting In TsiList
                If work.IsLinkedToGroupAbbr(groupAbbrNo) Then Return True
            Next
            Return False
        End Function

        Public Function IsLinkedToBox(ByVal boxID As String) As Boolean
            For Each work As CTsiSetting In TsiList
                If work.IsLinkedToBox(boxID) Then Return True
            Next
            Return False
        End Function


        ''' <summary>
        ''' Only the exact text "Off" reads as False; anything else, including the empty string the
        ''' constructor sets, reads as True. A new CTsi therefore reports True until the setter
        ''' writes "Off". The setter writes only "On" or "Off", and XmlIgnore keeps this view out of
        ''' XML.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPrintAfterReceived() As Boolean
            Get
                If myPrintAfterReceived = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myPrintAfterReceived = "On"
                Else
                    myPrintAfterReceived = "Off"
                End If
            End Set

        End Property
    End Class
End Namespace
