' Groups an enable flag, a setting for unregistered boxes and a collection of per-entry settings,
' with copy and compare helpers. The three IsLinkedTo functions walk TsiList in order and ask each
' CTsiSetting the same question. They return True at the first entry that answers yes. Copy
' duplicates the strings and hands the list to its own Copy. Equals checks Enable,
' NotExistSpecifiedBox and TsiList in that order and stops at the first difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

''' <summary>
''' ID Set on BT_Marine
''' </summary>
Public Class CTsi

    ''' <summary>
    ''' Stored as text and defaults to "False", while NotExistSpecifiedBox defaults to an empty
    ''' string.
    ''' </summary>
    Private myEnable As String = "False"
    Private myNotExistSpecifiedBox As String = ""
    ''' <summary>
    ''' Fully qualified name of the same CTsiCollection type the Imports line already brings in. It
    ''' starts empty, so every lookup below returns False until entries are added.
    ''' </summary>
    Private myTsiList As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CTsiCollection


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

    ''' <summary>
    ''' Copy this instance of CTsi to other instance
    ''' </summary>
    ''' <returns>Other instance</returns>
    Public Function Copy() As CTsi
        Dim Other As CTsi = New CTsi
        With Other
            .Enable = Me.Enable
            .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
            .TsiList = Me.TsiList.Copy
        End With
        Return Other
    End Function

    ''' <summary>
    ''' Compare this instance with other instance of CTsi 
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTsi) As Boolean
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) Then Return False
            If Not Me.TsiList.Equals(.TsiList) Then Return False
        End With
        Return True
    End Function

    ''' <summary>
    ''' TsiInf.TsiSetting.IsLinkedToAbbrを実行します
    ''' </summary>
    ''' <param name="abbrNo">abbrNo</param>
    ''' <returns>True:findAbbrNo Is included</returns>
    ''' <remarks>True/False</remarks>
    Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean

        ' An empty TsiList skips the loop and falls through to False. A TsiList set to Nothing
        ' makes For Each throw NullReferenceException.
        For Each tsiSet As CTsiSetting In TsiList

            ' Stops at the first match: with three entries where the second matches, the third is
            ' never asked.
            If tsiSet.IsLinkedToAbbr(abbrNo) = True Then
                Return True
            End If

        Next

        Return False
    End Function

    ''' <summary>
    '''  TsiInf.TsiSetting.IsLinkedToGroupAbbrを実行します
    ''' </summary>
    ''' <param name="groupAbbrNo">groupAbbrNo</param>
    ''' <returns>True:findAbbrNo Is included</returns>
    ''' <remarks>True/False</remarks>
    Public Function IsLinkedToGroupAbbr(ByVal groupAbbrNo As String) As Boolean

        ' Same first-match scan as IsLinkedToAbbr, but each entry is asked about the group
        ' abbreviation number instead.
        For Each tsiSet As CTsiSetting In TsiList

            If tsiSet.IsLinkedToGroupAbbr(groupAbbrNo) = True Then
                Return True
            End If

        Next

        Return False
    End Function

    ''' <summary>
    ''' TsiInf.TsiSetting.IsLinkedToBoxを実行します
    ''' </summary>
    ''' <param name="boxID">boxID</param>
    ''' <returns>True:findAbbrNo Is included</returns>
    ''' <remarks>True/False</remarks>
    Public Function IsLinkedToBox(ByVal boxID As String) As Boolean

        ' Same first-match scan again, passing the box ID to each entry; an empty list gives
        ' False.
        For Each tsiSet As CTsiSetting In TsiList

            If tsiSet.IsLinkedToBox(boxID) = True Then
                Return True
            End If

        Next

        Return False
    End Function


End Class
End Namespace
