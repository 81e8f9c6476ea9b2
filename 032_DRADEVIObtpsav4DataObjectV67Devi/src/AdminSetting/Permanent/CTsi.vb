' Holds one TSI configuration as strings, plus a collection of CTsiSetting entries and a nested
' CTsiConfiguration2, exposed through public properties for XML serialization. Copy and Equals
' walk the same seven fields, so a field added to the class needs a line in the constructor, Copy
' and Equals to keep copies and comparisons complete. The three IsLinkedTo methods ask each entry
' of TsiList in turn whether it refers to a given abbreviation, group abbreviation or box.
' IsPrintAfterReceived gives a Boolean view over the On/Off text kept in PrintAfterReceived.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' TSI
    ''' </summary>
    Public Class CTsi
        Private myEnable As String
        Private myNotExistSpecifiedBox As String
        Private myBoxNo As String
        ''' <summary>
        ''' Copy, Equals and the IsLinkedTo loops call into this collection directly, so it is
        ''' expected to be non-Nothing; the constructor starts it as an empty collection.
        ''' </summary>
        Private myTsiList As CTsiCollection
        Private myPrintAfterReceived As String
        ''' <summary>
        ''' Like the list, created in the constructor so Copy and Equals can call its Copy and
        ''' Equals on a fresh instance.
        ''' </summary>
        Private myTsiConfiguration2 As CTsiConfiguration2
        'TargetNo
        Private myTargetNo As String

        ''' <summary>
        ''' These are the only two strings the IsPrintAfterReceived setter writes, and the getter
        ''' treats only COMMON_ON as true.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        Public Property Enable() As String
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
            Get
                Return Me.myEnable
            End Get
        End Property

        Public Property NotExistSpecifiedBox() As String
            Set(ByVal value As String)
                Me.myNotExistSpecifiedBox = value
            End Set
            Get
                Return Me.myNotExistSpecifiedBox
            End Get
        End Property

        Public Property BoxNo() As String
            Set(ByVal value As String)
                Me.myBoxNo = value
            End Set
            Get
                Return Me.myBoxNo
            End Get
        End Property

        Public Property TargetNo() As String
            Set(ByVal value As String)
                Me.myTargetNo = value
            End Set
            Get
                Return Me.myTargetNo
            End Get
        End Property

        Public Property TsiList() As CTsiCollection
            Set(ByVal value As CTsiCollection)
                Me.myTsiList = value
            End Set
            Get
                Return Me.myTsiList
            End Get
        End Property

        Public Property PrintAfterReceived() As String
            Set(ByVal value As String)
                Me.myPrintAfterReceived = value
            End Set
            Get
                Return Me.myPrintAfterReceived
            End Get
        End Property

        ''' -----------------------------------------------
        ''' TSI CONFIGURATON2
        ''' -----------------------------------------------
        ''' <summary>
        ''' TsiConfiguration2
        ''' </summary>
        Public Property TsiConfiguration2() As CTsiConfiguration2
            Set(ByVal value As CTsiConfiguration2)
                Me.myTsiConfiguration2 = value
            End Set
            Get
                Return Me.myTsiConfiguration2
            End Get
        End Property

        ''' <summary>
        ''' Constructer
        ''' </summary>
        Public Sub New()
            Me.myEnable = False
            ' String fields start as "" rather than Nothing so Equals, which calls .Equals on this
            ' object's values, works on a freshly built instance.
            Me.myNotExistSpecifiedBox = ""
            Me.myBoxNo = "" ' 000 798 2007-03-09
            Me.myTsiList = New CTsiCollection
            Me.myPrintAfterReceived = ""
            Me.myTsiConfiguration2 = New CTsiConfiguration2()
            Me.myTargetNo = "" ' 000 800 2007-03-14
        End Sub

        ''' <summary>
        ''' deep copy
        ''' </summary>
        Public Function Copy() As CTsi
            ' Builds a fresh instance and then overwrites every field; strings are immutable, so
            ' sharing them is enough, while the list and the nested configuration are duplicated
            ' through their own Copy so later edits to the copy do not reach this object.
            Dim bufCTsi As New CTsi
            With bufCTsi
                .Enable = Me.Enable
                .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
                .BoxNo = Me.BoxNo
                .TsiList = Me.TsiList.Copy
                .PrintAfterReceived = Me.PrintAfterReceived
                .TsiConfiguration2 = Me.TsiConfiguration2.Copy()
                .TargetNo = Me.TargetNo
            End With
            Return bufCTsi
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTsi) As Boolean
            ' Compares field by field with String.Equals, which is ordinal and case-sensitive, and
            ' returns False at the first mismatch; for example PrintAfterReceived "On" against
            ' "on" gives False. This is an Overloads of Equals taking CTsi, so a call made through
            ' Equals(Object) does not reach it.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) = False Then Return False
                If Me.BoxNo.Equals(.BoxNo) = False Then Return False
                If Me.TsiList.Equals(.TsiList) = False Then Return False
                If Me.PrintAfterReceived.Equals(.PrintAfterReceived) = False Then Return False
                If Me.TsiConfiguration2.Equals(.TsiConfiguration2) = False Then Return False
                If Me.TargetNo.Equals(.TargetNo) = False Then Return False

            End With
            Return True
        End Function

        ''' <summary>
        ''' Check Whether delete abbr key is linked to this tsi abbr
        ''' </summary>
        Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean
            Dim bufCTsiSetting As CTsiSetting
            ' Stops at the first setting that reports a link; an empty TsiList yields False.
            For Each bufCTsiSetting In Me.TsiList
                If bufCTsiSetting.IsLinkedToAbbr(abbrNo) = True Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Check Whether delete abbr key is linked to this tsi group abbr
        ''' </summary>
        Public Function IsLinkedToGroupAbbr(ByVal groupAbbrNo As String) As Boolean
            Dim bufCTsiSetting As CTsiSetting
            ' Same first-match scan as IsLinkedToAbbr, with the group-number test left to each
            ' setting.
            For Each bufCTsiSetting In Me.TsiList
                If bufCTsiSetting.IsLinkedToGroupAbbr(groupAbbrNo) = True Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Check Whether delete TSI Box is linked to this TSI Set
        ''' </summary>
        Public Function IsLinkedToBox(ByVal boxID As String) As Boolean
            Dim bufCTsiSetting As CTsiSetting
            ' Same scan again, with the box test left to each setting; True as soon as one entry
            ' refers to boxID.
            For Each bufCTsiSetting In Me.TsiList
                If bufCTsiSetting.IsLinkedToBox(boxID) = True Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Print After Receiveに対するアクセス
        ''' </summary>
        <Xml.Serialization.XmlIgnore> _
        Public Property IsPrintAfterReceived() As Boolean
            Set(ByVal value As Boolean)
                ' The property is XmlIgnore, so only PrintAfterReceived reaches the XML; setting
                ' True stores "On" and False stores "Off", so the setter never leaves the field
                ' empty.
                If value = True Then
                    Me.myPrintAfterReceived = COMMON_ON
                Else
                    Me.myPrintAfterReceived = COMMON_OFF
                End If
            End Set

            Get
                ' Nothing and "" both read as False, so an object whose PrintAfterReceived was
                ' never set reports False; other text such as "Off" or "ON" also falls through to
                ' False because the comparison is exact.
                If Me.myPrintAfterReceived Is Nothing _
                OrElse Me.myPrintAfterReceived.Length = 0 Then
                    Return False
                End If

                If Me.myPrintAfterReceived.Equals(COMMON_ON) Then Return True
                Return False
            End Get
        End Property

    End Class
End Namespace
