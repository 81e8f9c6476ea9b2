' Models registered TSI decision settings as serializable, mostly string-based data. CTsi holds an
' enable flag, box-routing options, a collection of CTsiSetting entries and a nested configuration
' object. Its IsLinkedTo* methods ask each entry in TsiList whether a given speed-dial number,
' group number or box ID is referenced, stopping at the first hit. CTsiInf is a smaller variant
' carrying a single CTsiSetting. Both classes pair a deep Copy with a field-by-field Equals, and
' IsPrintAfterReceived offers a Boolean view of the "On"/"Off" text in PrintAfterReceived.
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter


Namespace AdminSetting.Permanent

    ''' <summary>
    ''' 【AdminSetting / Permanent】登録情報（TSI決定）を表します。
    ''' </summary>
    Public Class CTsi

#Region "Constants declaration"

        ''' <summary> Whether On </summary>
        Private Const COMMON_ON As String = "On"

        ''' <summary> Whether Off </summary>
        Private Const COMMON_OFF As String = "Off"

#End Region

#Region "Member variable"

        ''' <summary>
        ''' Enable defaults to "True"/"False" style text, unlike PrintAfterReceived, which is read
        ''' against the "On"/"Off" constants.
        ''' </summary>
        Private myEnable As String = "False"
        Private myNotExistSpecifiedBox As String = ""
        Private myBoxNo As String = ""
        Private myTsiList As CTsiCollection = New CTsiCollection
        ''' <summary>
        ''' Empty by default; IsPrintAfterReceived treats empty as False without rewriting the
        ''' field.
        ''' </summary>
        Private myPrintAfterReceived As String = ""
        Private myTsiConfiguration2 As CTsiConfiguration2 = New CTsiConfiguration2

        ''' <summary>
        ''' Copied and compared with the other values, but no other member of this class reads it.
        ''' </summary>
        Private myTargetNo As String = ""

#End Region

#Region "Property"

        ''' <summary>
        ''' Json Enable
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Json NotExestSpecifiedBox
        ''' </summary>
        Public Property NotExistSpecifiedBox() As String
            Get
                Return Me.myNotExistSpecifiedBox
            End Get
            Set(ByVal value As String)
                Me.myNotExistSpecifiedBox = value
            End Set
        End Property

        ''' <summary>
        ''' Json BoxNo
        ''' </summary>
        Public Property BoxNo() As String
            Get
                Return Me.myBoxNo
            End Get
            Set(ByVal value As String)
                Me.myBoxNo = value
            End Set
        End Property

        ''' <summary>
        ''' Inf Targeto No
        ''' </summary>
        Public Property TargetNo() As String
            Get
                Return Me.myTargetNo
            End Get
            Set(ByVal value As String)
                Me.myTargetNo = value
            End Set
        End Property

        ''' <summary>
        ''' Json TsiList
        ''' </summary>
        Public Property TsiList() As CTsiCollection
            Get
                Return Me.myTsiList
            End Get
            Set(ByVal value As CTsiCollection)
                Me.myTsiList = value
            End Set
        End Property

        ''' <summary>
        ''' Json PrintAfterReceived
        ''' </summary>
        Public Property PrintAfterReceived() As String
            Get
                Return Me.myPrintAfterReceived
            End Get
            Set(ByVal value As String)
                Me.myPrintAfterReceived = value
            End Set
        End Property

        ''' <summary>
        ''' Json TsiConfiguration2
        ''' </summary>
        Public Property TsiConfiguration2() As CTsiConfiguration2
            Get
                Return Me.myTsiConfiguration2
            End Get
            Set(ByVal value As CTsiConfiguration2)
                Me.myTsiConfiguration2 = value
            End Set
        End Property

#End Region


#Region "Constructor Method"

        ''' <summary>
        ''' コンストラクタメソッド
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' clone
        ''' </summary>
        Public Function Copy() As CTsi
            Dim objInfo As New CTsi()
            With objInfo
                .Enable = Me.Enable
                .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
                .BoxNo = Me.BoxNo
                ' The collection and the configuration object are cloned through their own Copy
                ' methods, so the new instance shares no nested object with this one. The string
                ' fields are immutable and are simply assigned.
                .TsiList = Me.TsiList.Copy()
                .PrintAfterReceived = Me.PrintAfterReceived
                .TsiConfiguration2 = Me.TsiConfiguration2.Copy()
                .TargetNo = Me.TargetNo
            End With

            Return objInfo
        End Function


        ''' <summary>
        ''' equals
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTsi) As Boolean
            ' objInfo and all of this instance's string fields must be non-null, since each check
            ' calls Equals on them. String checks are ordinal and case-sensitive, and the first
            ' mismatch returns False. TsiList and TsiConfiguration2 are compared by their own
            ' Equals.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then Return False
                If Not Me.BoxNo.Equals(.BoxNo) Then Return False
                If Not Me.TsiList.Equals(.TsiList) Then Return False
                If Not Me.PrintAfterReceived.Equals(.PrintAfterReceived) Then Return False
                If Not Me.TsiConfiguration2.Equals(.TsiConfiguration2) Then Return False
                If Not Me.TargetNo.Equals(.TargetNo) Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' If linked to abbr, specified abbr No is set to TSI, the method returns value of true
        ''' </summary>
        Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean
            ' Check override TSI
            For Each objTsiSetting As CTsiSetting In Me.TsiList
                ' Each entry decides for itself whether abbrNo is linked. The loop returns on the
                ' first entry that reports a link, so an empty TsiList yields False.
                If objTsiSetting.IsLinkedToAbbr(abbrNo) Then
                    ' return true if linked to speed dial
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' If linked to group abbr, specified group abbr No is set to TSI, the method returns value of true
        ''' </summary>
        Public Function IsLinkedToGroupAbbr(ByVal groupAbbrNo As String) As Boolean
            ' Check override TSI
            For Each objTsiSetting As CTsiSetting In Me.TsiList
                ' Uses the same scan as IsLinkedToAbbr but for group numbers: the first linked
                ' entry wins, and no match or an empty list gives False.
                If objTsiSetting.IsLinkedToGroupAbbr(groupAbbrNo) Then
                    ' return true if linked to group dial
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' If linked to custom box, specified Box ID is set to TSI, the method returns value of true
        ''' </summary>
        Public Function IsLinkedToBox(ByVal boxID As String) As Boolean
            ' Check override TSI
            For Each objTsiSetting As CTsiSetting In Me.TsiList
                ' Uses the same first-match scan, here handing the box ID test to each
                ' CTsiSetting.
                If objTsiSetting.IsLinkedToBox(boxID) Then
                    ' return true if linked to custom box
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' Kept out of XML so only the PrintAfterReceived text is serialized; this property is a
        ''' Boolean view over that field.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPrintAfterReceived() As Boolean
            Get
                ' Both Nothing and "" read as False, and the field itself is left unchanged.
                If myPrintAfterReceived Is Nothing OrElse myPrintAfterReceived.Length = 0 Then
                    Return False
                End If

                ' Only the exact text "On" gives True; "Off", "on" or any other value gives False.
                If myPrintAfterReceived.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter stores one of the two constants, so the empty default does not come
                ' back once a value has been set this way.
                If value = True Then
                    myPrintAfterReceived = COMMON_ON
                Else
                    myPrintAfterReceived = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class


    ''' <summary>
    ''' 登録情報（TSI決定）を表すクラス
    ''' </summary>
    Public Class CTsiInf

#Region "Member variable"

        ''' <summary>
        ''' These defaults match CTsi except NotExistSpecifiedBox, which starts as "Print" here
        ''' rather than empty.
        ''' </summary>
        Private myEnable As String = "False"
        Private myNotExistSpecifiedBox As String = "Print"
        Private myTsiSetting As CTsiSetting = New CTsiSetting

#End Region

#Region "Property"

        ''' <summary>
        ''' Inf Enable
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property


        ''' <summary>
        ''' Inf NotExestSpecifiedBox
        ''' </summary>
        Public Property NotExistSpecifiedBox() As String
            Get
                Return Me.myNotExistSpecifiedBox
            End Get
            Set(ByVal value As String)
                Me.myNotExistSpecifiedBox = value
            End Set
        End Property

        ''' <summary>
        ''' Inf TargeoTsiInf
        ''' </summary>
        Public Property SetTsiInf() As CTsiSetting
            Get
                Return Me.myTsiSetting
            End Get
            Set(ByVal value As CTsiSetting)
                Me.myTsiSetting = value
            End Set
        End Property

#End Region


#Region "Constructor Method"

        ''' <summary>
        ''' コンストラクタメソッド
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' clone
        ''' </summary>
        Public Function Copy() As CTsiInf
            Dim objInfo As New CTsiInf()
            With objInfo
                .Enable = Me.Enable
                .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
                ' The single CTsiSetting is cloned through its own Copy; this throws if SetTsiInf
                ' has been set to Nothing.
                .SetTsiInf = Me.SetTsiInf.Copy()
            End With

            Return objInfo
        End Function


        ''' <summary>
        ''' equals
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTsiInf) As Boolean
            ' objInfo must not be Nothing. The two strings are compared ordinally, then
            ' CTsiSetting.Equals decides for the nested entry.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then Return False
                If Not Me.SetTsiInf.Equals(.SetTsiInf) Then Return False
            End With

            Return True
        End Function

#End Region
    End Class
End Namespace
