' Holds a list of settings plus flags and numbers as strings, together with a second nested
' configuration object. The constructor fills every member so that Copy and Equals can call into
' each one. The IsLinkedTo* functions scan TsiList and ask each CTsiSetting whether it refers to a
' given abbreviation, group abbreviation or box, returning at the first match.
' IsPrintAfterReceived turns the On/Off text into a Boolean without writing back on read, and
' XmlSerializer skips it. The Imports lets CTsiSetting be named without qualification in those
' loops.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CTsi

        ''' <summary>
        ''' Enable starts as the text "False", not On/Off, and nothing in this class converts it.
        ''' </summary>
        Private myEnable As String
        Private myNotExistSpecifiedBox As String
        Private myBoxNo As String
        Private myTsiList As Parameter.CTsiCollection
        Private myPrintAfterReceived As String
        Private myTsiConfiguration2 As Parameter.CTsiConfiguration2
        Private myTargetNo As String

        'そのほか定数定義
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        Public Property Enable() As String
            Get
                Return (Me.myEnable)
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property
        Public Property NotExistSpecifiedBox() As String
            Get
                Return (Me.myNotExistSpecifiedBox)
            End Get
            Set(ByVal Value As String)
                Me.myNotExistSpecifiedBox = Value
            End Set
        End Property

        Public Property BoxNo() As String
            Get
                Return (Me.myBoxNo)
            End Get
            Set(ByVal Value As String)
                Me.myBoxNo = Value
            End Set
        End Property

        Public Property TargetNo() As String
            Get
                Return (Me.myTargetNo)
            End Get
            Set(ByVal Value As String)
                Me.myTargetNo = Value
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
                Return myPrintAfterReceived
            End Get
            Set(ByVal value As String)
                myPrintAfterReceived = value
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
        ''' Every member gets a non-Nothing value, including an empty collection and a new
        ''' configuration object, because Equals and Copy call into each of them.
        ''' </summary>
        Sub New()
            Me.Enable = "False"
            Me.NotExistSpecifiedBox = ""
            Me.BoxNo = ""
            Me.TsiList = New Parameter.CTsiCollection

            Me.PrintAfterReceived = ""
            Me.TsiConfiguration2 = New Parameter.CTsiConfiguration2
            Me.TargetNo = ""
        End Sub
        ''' <summary>
        ''' String members are assigned as they are. TsiList and TsiConfiguration2 are replaced by
        ''' the results of their own Copy, so this level does not share those references.
        ''' </summary>
        Function Copy() As CTsi
            Dim objInfo As New CTsi
            With objInfo
                .Enable = Me.Enable
                .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
                .BoxNo = Me.BoxNo
                .TsiList = Me.TsiList.Copy
                .PrintAfterReceived = Me.PrintAfterReceived
                .TsiConfiguration2 = Me.TsiConfiguration2.Copy
                .TargetNo = Me.TargetNo
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Returns False at the first difference. Strings use ordinal, case-sensitive
        ''' String.Equals, the list and configuration use their own Equals, and a Nothing argument
        ''' raises NullReferenceException.
        ''' </summary>
        Function Equals(ByVal objInfo As CTsi) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return (False)
                End If
                If Not Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then
                    Return (False)
                End If
                If Not Me.BoxNo.Equals(.BoxNo) Then
                    Return (False)
                End If
                If Not Me.TsiList.Equals(.TsiList) Then
                    Return (False)
                End If
                If Not Me.PrintAfterReceived.Equals(.PrintAfterReceived) Then
                    Return (False)
                End If
                If Not Me.TsiConfiguration2.Equals(.TsiConfiguration2) Then
                    Return (False)
                End If
                If Not Me.TargetNo.Equals(.TargetNo) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

        ' 短縮番号にリンクしているかを返す
        Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean
            ' For Each converts each list element to CTsiSetting. An empty list returns False, and
            ' the first setting that reports a link ends the scan with True.
            Dim tsiSetting As CTsiSetting
            For Each tsiSetting In TsiList
                If (tsiSetting.IsLinkedToAbbr(abbrNo)) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ' グループ短縮番号にリンクしているかを返す
        Public Function IsLinkedToGroupAbbr(ByVal groupAbbrNo As String) As Boolean
            ' Follows the same early-return scan as IsLinkedToAbbr, asking each setting about the
            ' group abbreviation number instead.
            Dim tsiSetting As CTsiSetting
            For Each tsiSetting In TsiList
                If (tsiSetting.IsLinkedToGroupAbbr(groupAbbrNo)) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Follows the same early-return scan as IsLinkedToAbbr, asking each setting about the box
        ''' ID.
        ''' </summary>
        Public Function IsLinkedToBox(ByVal boxID As String) As Boolean
            Dim tsiSetting As CTsiSetting
            For Each tsiSetting In TsiList
                If (tsiSetting.IsLinkedToBox(boxID)) Then
                    Return True
                End If
            Next
            Return False
        End Function

        '印字する
        <System.Xml.Serialization.XmlIgnore()> Public Property IsPrintAfterReceived() As Boolean
            Get
                ' A Nothing or empty field returns False without being rewritten. The
                ' constructor's "" therefore reads as False and stays "".
                If (Me.myPrintAfterReceived Is Nothing OrElse Me.myPrintAfterReceived.Length = 0) Then
                    Return (False)
                End If
                If (Me.myPrintAfterReceived.Equals(COMMON_ON)) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes On or Off, so the getter's empty case applies only to values that never
                ' passed through this setter.
                If (Value = True) Then
                    Me.myPrintAfterReceived = COMMON_ON
                Else
                    Me.myPrintAfterReceived = COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
