' Holds an enable flag, a text setting for a missing specified box, and a CTsiCollection of
' CTsiSetting entries. Copy and Equals work field by field and hand the collection to its own Copy
' and Equals. The three IsLinkedTo functions scan the collection in order and report whether any
' entry refers to the given abbrNo, groupAbbrNo or boxID, leaving each test to CTsiSetting.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CTsi
        Private myEnable As String = "False"
        Private myNotExistSpecifiedBox As String = ""
        ''' <summary>
        ''' Created with the instance so the For Each loops and Copy have a collection to work on; a
        ''' Nothing list makes them throw NullReferenceException.
        ''' </summary>
        Private myTsiList As CTsiCollection = New CTsiCollection

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property NotExistSpecifiedBox() As String
            Get
                Return myNotExistSpecifiedBox
            End Get
            Set(ByVal value As String)
                myNotExistSpecifiedBox = value
            End Set
        End Property

        Public Property TsiList() As CTsiCollection
            Get
                Return myTsiList
            End Get
            Set(ByVal value As CTsiCollection)
                myTsiList = value
            End Set
        End Property

        Public Function Copy() As CTsi
            Dim objCopy As CTsi

            objCopy = New CTsi

            With objCopy
                .Enable = Me.Enable
                .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
                ' The list is replaced by the result of its own Copy, not assigned the original
                ' reference.
                .TsiList = Me.TsiList.Copy
            End With

            Copy = objCopy
        End Function

        Public Function Equals(ByVal objInfo As CTsi) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then Return False
                If Not Me.TsiList.Equals(.TsiList) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' 指定した短縮宛先で使用されているか
        ''' </summary>
        ''' <param name="abbrNo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean
            ' Returns at the first entry whose own check matches, so later entries are never
            ' visited; an empty list falls through to False. Each element is converted to
            ' CTsiSetting, so an element of another type throws InvalidCastException.
            For Each clsTsiSetting As CTsiSetting In TsiList
                If (clsTsiSetting.IsLinkedToAbbr(abbrNo)) Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' 指定したグループ短縮宛先で使用されているか
        ''' </summary>
        ''' <param name="groupAbbrNo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsLinkedToGroupAbbr(ByVal groupAbbrNo As String) As Boolean
            ' The same first-match scan as IsLinkedToAbbr, using each entry's group test.
            For Each clsTsiSetting As CTsiSetting In TsiList
                If (clsTsiSetting.IsLinkedToGroupAbbr(groupAbbrNo)) Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' 指定したBoxで使用されているか
        ''' </summary>
        ''' <param name="boxID"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsLinkedToBox(ByVal boxID As String) As Boolean
            ' The same scan with the box test: with entries A (not linked) and B (linked to
            ' boxID), A is checked first and B returns True.
            For Each clsTsiSetting As CTsiSetting In TsiList
                If (clsTsiSetting.IsLinkedToBox(boxID)) Then
                    Return True
                End If
            Next

            Return False
        End Function
    End Class
End Namespace
