' Three classes hold settings as string properties and nested setting objects; each can build a
' copy of itself and compare itself field by field with another instance of its own class. CTsi
' keeps a list of setting entries and answers whether any entry links to a given one-touch number,
' group one-touch number or box by asking each entry in turn. Flags are stored as text, and CTsi
' also offers PrintAfterReceived as a Boolean view marked XmlIgnore, so XmlSerializer writes only
' the text form. Copy and Equals call the nested objects' own Copy and Equals, so those children
' must not be Nothing when either is called.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    Public Class CTsi
        ''' <summary>
        ''' Flag kept as text, starting as "False"; nothing in this class parses it.
        ''' </summary>
        Private myEnable As String = "False"
        Private myNotExistSpecifiedBox As String = ""
        Private myBoxNo As String = ""
        ''' <summary>
        ''' Created empty here so the IsLinkedTo methods, Copy and Equals can call into it without a
        ''' Nothing check; if Nothing is assigned through TsiList, those calls throw
        ''' NullReferenceException.
        ''' </summary>
        Private myTsiList As New Parameter.CTsiCollection()
        ''' <summary>
        ''' Empty by default, which IsPrintAfterReceived reads as False; once that property has been
        ''' set, this holds "On" or "Off".
        ''' </summary>
        Private myPrintAfterReceived As String = ""
        Private myTsiConfiguration2 As New Parameter.CTsiConfiguration2()
        Private myTargetNo As String = ""

        ''' <summary>
        ''' Private text values written and recognised only by IsPrintAfterReceived; matching
        ''' against them is case-sensitive.
        ''' </summary>
        Const COMMON_ON As String = "On"
        Const COMMON_OFF As String = "Off"

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        Public Property NotExistSpecifiedBox() As String
            Get
                Return Me.myNotExistSpecifiedBox
            End Get
            Set(ByVal value As String)
                Me.myNotExistSpecifiedBox = value
            End Set
        End Property

        Public Property BoxNo() As String
            Get
                Return Me.myBoxNo
            End Get
            Set(ByVal value As String)
                Me.myBoxNo = value
            End Set
        End Property

        Public Property TargetNo() As String
            Get
                Return Me.myTargetNo
            End Get
            Set(ByVal value As String)
                Me.myTargetNo = value
            End Set
        End Property

        Public Property TsiList() As Parameter.CTsiCollection
            Get
                Return Me.myTsiList
            End Get
            Set(ByVal value As Parameter.CTsiCollection)
                Me.myTsiList = value
            End Set
        End Property

        Public Property PrintAfterReceived() As String
            Get
                Return Me.myPrintAfterReceived
            End Get
            Set(ByVal value As String)
                Me.myPrintAfterReceived = value
            End Set
        End Property

        Public Property TsiConfiguration2() As Parameter.CTsiConfiguration2
            Get
                Return Me.myTsiConfiguration2
            End Get
            Set(ByVal value As Parameter.CTsiConfiguration2)
                Me.myTsiConfiguration2 = value
            End Set
        End Property

        ''' <summary>
        ''' Builds a new instance field by field. Strings are assigned directly, which is enough
        ''' because .NET strings are immutable. The list and the configuration object are replaced
        ''' by the results of their own Copy methods, so how deep the copy goes depends on those
        ''' methods.
        ''' </summary>
        Public Function Copy() As CTsi
            Dim objNew As New CTsi

            objNew.Enable = Me.Enable
            objNew.NotExistSpecifiedBox = Me.NotExistSpecifiedBox
            objNew.BoxNo = Me.BoxNo
            objNew.TsiList = Me.TsiList.Copy
            objNew.PrintAfterReceived = Me.PrintAfterReceived
            objNew.TsiConfiguration2 = Me.TsiConfiguration2.Copy
            objNew.TargetNo = Me.TargetNo

            Return objNew
        End Function

        ''' <summary>
        ''' Returns False at the first field that differs, checked in declaration order, and True
        ''' only if all seven match. String.Equals is ordinal and case-sensitive, so "On" and "on"
        ''' differ. objInfo must not be Nothing, and none of this instance's fields may be Nothing
        ''' either, because each check calls Equals on them.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTsi) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then
                    Return False
                End If

                If Not Me.BoxNo.Equals(.BoxNo) Then
                    Return False
                End If

                If Not Me.TsiList.Equals(.TsiList) Then
                    Return False
                End If

                ' Worked example: a fresh instance holds "" here, but one whose
                ' IsPrintAfterReceived was set to False holds "Off". Both read False through the
                ' Boolean view, yet this check makes Equals return False.
                If Not Me.PrintAfterReceived.Equals(.PrintAfterReceived) Then
                    Return False
                End If

                If Not Me.TsiConfiguration2.Equals(.TsiConfiguration2) Then
                    Return False
                End If

                If Not Me.TargetNo.Equals(.TargetNo) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' Verifies whether this TSI is linked to the specified One-Touch
        ''' </summary>
        ''' <param name="abbrNo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean
            ' Stops at the first entry that reports a link to the one-touch number; an empty list
            ' yields False.
            For Each objTsiSetting As Parameter.CTsiSetting In Me.TsiList
                If objTsiSetting.IsLinkedToAbbr(abbrNo) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Verifies whether this TSI is linked to the specified Group One-Touch
        ''' </summary>
        ''' <param name="groupAbbrNo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsLinkedToGroupAbbr(ByVal groupAbbrNo As String) As Boolean
            ' Same early exit for group one-touch numbers: True as soon as one entry matches,
            ' False when none do or the list is empty.
            For Each objTsiSetting As Parameter.CTsiSetting In Me.TsiList
                If objTsiSetting.IsLinkedToGroupAbbr(groupAbbrNo) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Verifies whether this TSI is linked to the specified Box
        ''' </summary>
        ''' <param name="boxID"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsLinkedToBox(ByVal boxID As String) As Boolean
            ' True at the first entry linked to the box ID; an empty list returns False.
            For Each objTsiSetting As Parameter.CTsiSetting In Me.TsiList
                If objTsiSetting.IsLinkedToBox(boxID) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' 属性 PrintAfterReceived を論理値として扱います.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>論理値 TRUE は文字列 COMMON_ON,文字列 COMMON_ON と異なる場合は FALSE と判定します.</remarks>
        <XmlIgnore()> _
        Public Property IsPrintAfterReceived() As Boolean
            Get
                ' Nothing or empty means the value was never set, so it reads as off and the field
                ' is left untouched.
                If myPrintAfterReceived Is Nothing OrElse myPrintAfterReceived.Length = 0 Then
                    Return False
                End If
                ' Only the exact text "On" counts; "on", "True" and "Off" all fall through to
                ' False.
                If myPrintAfterReceived.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' The setter always writes one of the two constants, so after any assignment
                ' through this property the text field is never empty.
                If value Then
                    myPrintAfterReceived = COMMON_ON
                Else
                    myPrintAfterReceived = COMMON_OFF
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds a single setting entry with its own enable flag and missing-box value; unlike CTsi,
    ''' the missing-box value defaults to "Print" rather than empty.
    ''' </summary>
    Public Class CTsiInf
        Private myEnable As String = "False"
        Private myNotExistSpecifiedBox As String = "Print"
        Private myTsiSetting As New Parameter.CTsiSetting()

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        Public Property NotExistSpecifiedBox() As String
            Get
                Return Me.myNotExistSpecifiedBox
            End Get
            Set(ByVal value As String)
                Me.myNotExistSpecifiedBox = value
            End Set
        End Property

        Public Property SetTsiInf() As Parameter.CTsiSetting
            Get
                Return Me.myTsiSetting
            End Get
            Set(ByVal value As Parameter.CTsiSetting)
                Me.myTsiSetting = value
            End Set
        End Property

        ''' <summary>
        ''' The strings are assigned directly, and the single setting entry is replaced by the
        ''' result of its own Copy.
        ''' </summary>
        Public Function Copy() As CTsiInf
            Dim objNew As New CTsiInf

            objNew.Enable = Me.Enable
            objNew.NotExistSpecifiedBox = Me.NotExistSpecifiedBox
            objNew.SetTsiInf = Me.SetTsiInf.Copy

            Return objNew
        End Function

        ''' <summary>
        ''' Stops at the first difference among the three fields; objInfo must be non-Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTsiInf) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then
                    Return False
                End If

                If Not Me.SetTsiInf.Equals(.SetTsiInf) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

    ''' <summary>
    ''' Groups three nested setting objects, each created at construction so Copy and Equals can
    ''' call into them without a Nothing check.
    ''' </summary>
    Public Class CUbiquitousPrintSetting
        Private myStorageFuncSetting As New Parameter.CStorageFuncSetting()
        Private myClientFuncSetting As New Parameter.CClientFuncSetting()
        Private myGroupSetting As New Parameter.CGroupSetting()

        Public Property StorageFuncSetting() As Parameter.CStorageFuncSetting
            Get
                Return Me.myStorageFuncSetting
            End Get
            Set(ByVal value As Parameter.CStorageFuncSetting)
                Me.myStorageFuncSetting = value
            End Set
        End Property
        Public Property ClientFuncSetting() As Parameter.CClientFuncSetting
            Get
                Return Me.myClientFuncSetting
            End Get
            Set(ByVal value As Parameter.CClientFuncSetting)
                Me.myClientFuncSetting = value
            End Set
        End Property
        Public Property GroupSetting() As Parameter.CGroupSetting
            Get
                Return Me.myGroupSetting
            End Get
            Set(ByVal value As Parameter.CGroupSetting)
                Me.myGroupSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Each child is taken from its own Copy method, in the order the fields are declared.
        ''' </summary>
        Public Function Copy() As CUbiquitousPrintSetting
            Dim objNew As New CUbiquitousPrintSetting

            objNew.StorageFuncSetting = Me.StorageFuncSetting.Copy
            objNew.ClientFuncSetting = Me.ClientFuncSetting.Copy
            objNew.GroupSetting = Me.GroupSetting.Copy

            Return objNew
        End Function

        ''' <summary>
        ''' Compares the three children in order and stops at the first one whose Equals returns
        ''' False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUbiquitousPrintSetting) As Boolean
            With objInfo
                If Me.StorageFuncSetting.Equals(.StorageFuncSetting) = False Then
                    Return False
                End If

                If Me.ClientFuncSetting.Equals(.ClientFuncSetting) = False Then
                    Return False
                End If

                If Me.GroupSetting.Equals(.GroupSetting) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class
End Namespace
