' Groups a permanent setting made of text options (Enable, NotExistSpecifiedBox, BoxNo,
' PrintAfterReceived, TargetNo), a CTsiCollection of CTsiSetting entries and a nested
' CTsiConfiguration2 object. Copy and the Equals overload cover all seven properties and hand the
' list and the nested object to their own Copy and Equals. The IsLinkedTo* methods scan TsiList
' and report True as soon as any entry says it refers to the given number or box ID.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CTsi
#Region "Property"
        Private myEnable As String
        ''' <summary>
        '''指定ファクス受信許可の有効/無効
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Private myNotExistSpecifiedBox As String
        ''' <summary>
        '''指定されたボックスがない時の動作が書かれたものか
        ''' </summary>
        Public Property NotExistSpecifiedBox() As String
            Get
                Return myNotExistSpecifiedBox
            End Get
            Set(ByVal value As String)
                myNotExistSpecifiedBox = value
            End Set
        End Property

        Private myBoxNo As String
        Public Property BoxNo() As String
            Get
                Return myBoxNo
            End Get
            Set(ByVal value As String)
                myBoxNo = value
            End Set
        End Property

        Private myTsiList As CTsiCollection
        Public Property TsiList() As CTsiCollection
            Get
                Return myTsiList
            End Get
            Set(ByVal value As CTsiCollection)
                myTsiList = value
            End Set
        End Property

        Private myPrintAfterReceived As String
        Public Property PrintAfterReceived() As String
            Get
                Return myPrintAfterReceived
            End Get
            Set(value As String)
                myPrintAfterReceived = value
            End Set
        End Property

        'V60 ADD START
        Private myTsiConfiguration2 As CTsiConfiguration2
        Public Property TsiConfiguration2() As CTsiConfiguration2
            Get
                Return myTsiConfiguration2
            End Get
            Set(value As CTsiConfiguration2)
                myTsiConfiguration2 = value
            End Set
        End Property
        'V60 ADD END

        '   2016.01.12 V60へのアップ対応 VC2015対応
        Private myTargetNo As String
        Public Property TargetNo() As String
            Get
                Return myTargetNo
            End Get
            Set(value As String)
                myTargetNo = value
            End Set
        End Property
#End Region

#Region "Constant"
        ''' <summary>
        ''' These constants are private, so callers cannot see them; within this class they are used
        ''' only by IsPrintAfterReceived.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"
#End Region

        Public Sub New()
            ' Enable starts as the text "False" rather than COMMON_OFF, and this class gives
            ' Enable no Boolean view.
            myEnable = "False"
            myNotExistSpecifiedBox = ""
            myBoxNo = ""
            ' TsiList and TsiConfiguration2 must stay non-null, because Copy, Equals and the
            ' IsLinkedTo* loops use them without a null check.
            myTsiList = New CTsiCollection
            myPrintAfterReceived = ""
            myTsiConfiguration2 = New CTsiConfiguration2
            myTargetNo = ""     'V70 ADD

        End Sub
        Public Function Copy() As CTsi
            Dim objResult As New CTsi With {
                .Enable = Me.Enable,
                .NotExistSpecifiedBox = Me.NotExistSpecifiedBox,
                .BoxNo = Me.BoxNo,
                .TsiList = Me.TsiList.Copy(),
                .PrintAfterReceived = Me.PrintAfterReceived,
                .TsiConfiguration2 = Me.TsiConfiguration2.Copy(),
                .TargetNo = Me.TargetNo
            }
            Return objResult
        End Function
        ''' <summary>
        ''' Strings are compared ordinally and case-sensitively, in declaration order, and the
        ''' method stops at the first difference. objInfo and this instance's string properties must
        ''' be non-null. Being an Overloads, it leaves Object.Equals and GetHashCode as they are.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTsi) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then : Return False : End If
                If Not Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then : Return False : End If
                If Not Me.BoxNo.Equals(.BoxNo) Then : Return False : End If
                If Not Me.TsiList.Equals(.TsiList) Then : Return False : End If
                If Not Me.PrintAfterReceived.Equals(.PrintAfterReceived) Then : Return False : End If
                If Not Me.TsiConfiguration2.Equals(.TsiConfiguration2) Then : Return False : End If
                If Not Me.TargetNo.Equals(.TargetNo) Then : Return False : End If    'V70 ADD
            End With
            Return True
        End Function

        ''' <summary>
        ''' Returns True at the first entry whose IsLinkedToAbbr accepts abbrNo, and False when no
        ''' entry does, including when TsiList is empty.
        ''' </summary>
        Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean
            For Each tsi As CTsiSetting In Me.TsiList
                If tsi.IsLinkedToAbbr(abbrNo) Then : Return True : End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Same early-exit scan, delegating to each entry's IsLinkedToGroupAbbr.
        ''' </summary>
        Public Function IsLinkedToGroupAbbr(ByVal groupAbbrNo As String) As Boolean
            For Each tsi As CTsiSetting In Me.TsiList
                If tsi.IsLinkedToGroupAbbr(groupAbbrNo) Then : Return True : End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Same early-exit scan, delegating to each entry's IsLinkedToBox with boxID.
        ''' </summary>
        Public Function IsLinkedToBox(ByVal boxID As String) As Boolean
            For Each tsi As CTsiSetting In Me.TsiList
                If tsi.IsLinkedToBox(boxID) Then : Return True : End If
            Next
            Return False
        End Function

        <XmlIgnore()>
        Public Property IsPrintAfterReceived() As Boolean
            Get
                ' Unlike the CSecurity views, this getter does not write "Off" back. A null or
                ' empty field reads False and stays as it is, so a fresh instance still holds an
                ' empty PrintAfterReceived.
                If myPrintAfterReceived Is Nothing OrElse myPrintAfterReceived.Length < 1 Then : Return False : End If
                If myPrintAfterReceived.Equals(COMMON_ON) Then : Return True : End If
                Return False
            End Get
            Set(value As Boolean)
                ' The setter always writes "On" or "Off", so after any set the field is never
                ' empty.
                If value Then
                    myPrintAfterReceived = COMMON_ON
                Else
                    myPrintAfterReceived = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
