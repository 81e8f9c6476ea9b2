' Holds TSI settings: an Enable flag, box-related strings, a target number, a CTsiCollection of
' CTsiSetting entries and a nested CTsiConfiguration2. The constructor gives every field a
' non-Nothing default, Copy builds a new instance and fills all seven values, taking each nested
' object's own Copy, and Equals compares the same seven in order. The three IsLinkedTo methods
' scan TsiList and return True as soon as one entry reports a link to the given number or ID.
' IsPrintAfterReceived is an XmlIgnore Boolean view over the PrintAfterReceived On/Off string.
#Region " Option Definitions "

Option Explicit On
Option Strict On

#End Region

#Region " Imports Definitions "
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter
#End Region

Namespace AdminSetting.Permanent
    Public Class CTsi

#Region " Member Variables "
        Private myEnable As String
        Private myNotExistSpecifiedBox As String
        Private myBoxNo As String
        ''' <summary>
        ''' Iterated by the three IsLinkedTo methods, each element being handled as a CTsiSetting.
        ''' </summary>
        Private myTsiList As CTsiCollection
        Private myPrintAfterReceived As String
        Private myTsiConfiguration2 As CTsiConfiguration2
        Private myTargetNo As String
#End Region
        
#Region " Constant "
        ''' <summary>
        ''' Private, so within this class only IsPrintAfterReceived uses them.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"
#End Region

#Region " Properties "
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0036
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(value As String)
                myEnable = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0037
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property NotExistSpecifiedBox() As String
            Get
                Return myNotExistSpecifiedBox
            End Get
            Set(value As String)
                myNotExistSpecifiedBox = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0038
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property BoxNo() As String
            Get
                Return myBoxNo
            End Get
            Set(value As String)
                myBoxNo = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0039
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property TargetNo() As String
            Get
                Return myTargetNo
            End Get
            Set(value As String)
                myTargetNo = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0075
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property TsiList() As CTsiCollection
            Get
                Return myTsiList
            End Get
            Set(value As CTsiCollection)
                myTsiList = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0076
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property PrintAfterReceived() As String
            Get
                Return myPrintAfterReceived
            End Get
            Set(value As String)
                myPrintAfterReceived = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PS-PERM-0077
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property TsiConfiguration2() As CTsiConfiguration2
            Get
                Return myTsiConfiguration2
            End Get
            Set(value As CTsiConfiguration2)
                myTsiConfiguration2 = value
            End Set
        End Property
#End Region

#Region " Constructor "

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Initializes the instannce.
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Sub New()
            ' CStr(False) stores the text "False"; Enable keeps that text, and no member here
            ' converts it back to a Boolean.
            myEnable = CStr(False)
            myNotExistSpecifiedBox = ""
            myBoxNo = ""
            myTsiList = New CTsiCollection()
            ' PrintAfterReceived starts empty, which IsPrintAfterReceived reads as False without
            ' rewriting it.
            myPrintAfterReceived = ""
            myTsiConfiguration2 = New CTsiConfiguration2()
            myTargetNo = ""
        End Sub

#End Region

#Region " Public Methods "

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Copy this instance of <see cref="CTsi"></see> 
        ''' to a new instance of <see cref="CTsi"></see> .
        ''' </summary>
        ''' <returns>The cloned <see cref="CTsi">
        ''' </see> object</returns>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As CTsi
            ' Starts from defaults, then every field is overwritten, so no constructor default
            ' survives in the copy.
            Dim dest As New CTsi()

            With dest
                .Enable = Me.Enable
                .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
                .BoxNo = Me.BoxNo
                ' The collection and the configuration go through their own Copy methods; either
                ' call throws NullReferenceException if its property has been set to Nothing.
                .TsiList = Me.TsiList.Copy()
                .PrintAfterReceived = Me.PrintAfterReceived
                .TsiConfiguration2 = Me.TsiConfiguration2.Copy
                ' No leading dot, so the right-hand TargetNo is this instance's value while
                ' .TargetNo is the copy's; the line copies source to destination like the others.
                .TargetNo = TargetNo
            End With
            Return dest
        End Function
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Checks if two instances of <see cref="CTsi">
        ''' </see> are equals
        ''' </summary>
        ''' <returns>True if equals, 
        ''' Otherwise false</returns>
        ''' -----------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CTsi) As Boolean
            ' objInfo must not be Nothing; string fields use ordinal String.Equals, where a
            ' Nothing on this side throws and a Nothing on the other side gives False.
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
                ' Delegates to CTsiCollection's Equals, so how two lists are judged equal follows
                ' that class.
                If Not Me.TsiList.Equals(.TsiList) Then
                    Return False
                End If
                ' Raw text comparison: "" and "Off" differ here even though IsPrintAfterReceived
                ' reads both as False.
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

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Checks the TSI setting has been linked to Abbreviatiion.
        ''' </summary>
        ''' <param name="abbrNo">System parameter</param>
        ''' <returns>True if it has been linked, otherwise false</returns>
        ''' -----------------------------------------------------------------------------
        Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean
            ' Linear scan that stops at the first entry whose own IsLinkedToAbbr returns True; an
            ' empty list gives False, and the result says only that some entry links, not how
            ' many.
            For Each objTsiSetting As CTsiSetting In Me.TsiList
                If objTsiSetting.IsLinkedToAbbr(abbrNo) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Checks the TSI setting has been linked to GroupAbbreviatiion.
        ''' </summary>
        ''' <param name="groupAbbrNo">System parameter</param>
        ''' <returns>True if it has been linked, otherwise false</returns>
        ''' -----------------------------------------------------------------------------
        Public Function IsLinkedToGroupAbbr(ByVal groupAbbrNo As String) As Boolean
            ' Same scan as IsLinkedToAbbr, passing groupAbbrNo unchanged to each entry's
            ' IsLinkedToGroupAbbr.
            For Each objTsiSetting As CTsiSetting In Me.TsiList
                If objTsiSetting.IsLinkedToGroupAbbr(groupAbbrNo) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Checks the TSI setting has been linked to Box.
        ''' </summary>
        ''' <param name="boxID">System parameter</param>
        ''' <returns>True if it has been linked, otherwise false</returns>
        ''' -----------------------------------------------------------------------------
        Public Function IsLinkedToBox(ByVal boxID As String) As Boolean
            ' Same scan again with each entry's IsLinkedToBox; an empty TsiList always gives
            ' False.
            For Each objTsiSetting As CTsiSetting In Me.TsiList
                If objTsiSetting.IsLinkedToBox(boxID) Then
                    Return True
                End If
            Next
            Return False
        End Function
#End Region

#Region " Public Properties "
        ''' <summary>
        ''' XmlIgnore keeps XmlSerializer to the PrintAfterReceived string; this Boolean view is for
        ''' code only.
        ''' </summary>
        <XmlIgnore()>
        Public Property IsPrintAfterReceived() As Boolean
            Get
                ' Nothing or empty reads as False, and unlike the similar getters in CSecurity the
                ' field is left as it is, so reading this property never changes what Equals or
                ' Copy see.
                If Me.myPrintAfterReceived Is Nothing OrElse Me.myPrintAfterReceived.Length = 0 Then
                    Return False
                End If

                ' Only exact, case-sensitive "On" gives True; any other text reads as False.
                If Me.myPrintAfterReceived.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                ' Setting either value replaces an empty field with "On" or "Off", after which
                ' Equals tells this instance apart from one still holding "".
                If value Then
                    Me.myPrintAfterReceived = COMMON_ON
                Else
                    Me.myPrintAfterReceived = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
