' Holds the device's authentication data (setting, user and track collections, capability) and the
' entry limits derived from it, plus a typed list of constraint entries, all under the
' DataObjectV23.Device XML namespace. Copy and Equals work part by part: each part is copied
' through its own Copy, and comparison stops at the first difference. The limit methods read the
' simple authentication mode from AuthSetting and split the capability's MaxEntry between users
' and tracks. In UserAuthAndTrack mode the user share is AuthMode.AssignedAuthUser and tracks get
' the rest. UpdateAssignedAuthUserCount keeps that user share inside a range the caller gives.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth

<XmlType(Namespace:="DataObjectV23.Device")> _
Public Class CAuthentication
    Private myAuthSetting As CAuthSetting
    Private myUserCollection As CUserInfoCollection
    Private myTrackCollection As CTrackInfoCollection
    Private myAuthCapability As CAuthCapability

    ''' <summary>
    ''' Every part is created here so the limit methods, Copy and Equals can read them without a
    ''' Nothing check.
    ''' </summary>
    Public Sub New()
        Me.myAuthSetting = New CAuthSetting()
        Me.myUserCollection = New CUserInfoCollection()
        Me.myTrackCollection = New CTrackInfoCollection()
        Me.myAuthCapability = New CAuthCapability()
    End Sub

    Public Function Copy() As CAuthentication
        Dim objInfo As New CAuthentication()

        With objInfo
            .AuthSetting = Me.AuthSetting.Copy()
            .UserCollection = Me.UserCollection.Copy()
            .TrackCollection = Me.TrackCollection.Copy()
            .AuthCapability = Me.AuthCapability.Copy()
        End With

        Return objInfo
    End Function

    ''' <summary>
    ''' The argument must not be Nothing. Parts are compared in declaration order, and the first
    ''' difference returns False.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CAuthentication) As Boolean
        With objInfo
            If Not Me.AuthSetting.Equals(.AuthSetting) Then
                Return False
            End If

            If Not Me.UserCollection.Equals(.UserCollection) Then
                Return False
            End If

            If Not Me.TrackCollection.Equals(.TrackCollection) Then
                Return False
            End If

            If Not Me.AuthCapability.Equals(.AuthCapability) Then
                Return False
            End If

        End With

        Return True
    End Function

    Public Property AuthSetting() As CAuthSetting
        Get
            Return Me.myAuthSetting
        End Get
        Set(ByVal value As CAuthSetting)
            Me.myAuthSetting = value
        End Set
    End Property

    Public Property UserCollection() As CUserInfoCollection
        Get
            Return Me.myUserCollection
        End Get
        Set(ByVal value As CUserInfoCollection)
            Me.myUserCollection = value
        End Set
    End Property

    Public Property TrackCollection() As CTrackInfoCollection
        Get
            Return Me.myTrackCollection
        End Get
        Set(ByVal value As CTrackInfoCollection)
            Me.myTrackCollection = value
        End Set
    End Property

    Public Property AuthCapability() As CAuthCapability
        Get
            Return Me.myAuthCapability
        End Get
        Set(ByVal value As CAuthCapability)
            Me.myAuthCapability = value
        End Set
    End Property

    ''' <summary>
    ''' Only the user-authentication modes allow user entries. UserAuth gets the whole MaxEntry,
    ''' UserAuthAndTrack gets only the assigned share, and every other mode gets 0, including values
    ''' not listed. Convert.ToInt32 turns Nothing into 0 and throws FormatException on text that is
    ''' not numeric.
    ''' </summary>
    Public Function GetUserMaxEntryCount() As Integer

        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.None
                Return 0
            Case CAuthSetting.EAuthModeSimple.TrackAccount
                Return 0
            Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                Return 0
            Case CAuthSetting.EAuthModeSimple.UserAuth
                Return Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                Return Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
            Case CAuthSetting.EAuthModeSimple.ErrorMode
                Return 0
            Case Else
                Return 0
        End Select
    End Function

    Public Sub UpdateAssignedAuthUserCount(ByVal min As Integer, ByVal max As Integer)

        ' Other modes leave AssignedAuthUser untouched, since only UserAuthAndTrack reads it in
        ' the limit methods.
        If Me.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
            Return
        End If

        Dim count As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)

        ' Clamps the count into the range min to max. For example, "120" with min 0 and max 100
        ' becomes 100, and "-5" becomes 0. If min is above max, a value below min still ends at
        ' min.
        If count < min Then
            count = min
        ElseIf count > max Then
            count = max
        End If

        ' The value is written back even when unchanged, which normalizes the text: "007" is
        ' stored as "7".
        Me.AuthSetting.AuthMode.AssignedAuthUser = count.ToString()

    End Sub

    Public Function GetTrackMaxEntryCount() As Integer

        ' count stays 0 for any mode the Select does not list, because an Integer starts at 0.
        Dim count As Integer

        Select Case Me.AuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.None
                count = 0
            Case CAuthSetting.EAuthModeSimple.TrackAccount
                count = Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                count = Convert.ToInt32(Me.AuthCapability.MaxEntry)
            Case CAuthSetting.EAuthModeSimple.UserAuth
                count = 0
            Case CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                ' Tracks get what users leave. MaxEntry 1000 with 200 assigned users gives 800, so
                ' in this mode the user and track limits add up to MaxEntry. The result is
                ' negative if the assigned count is above MaxEntry.
                Dim maxEntry As Integer = Convert.ToInt32(Me.AuthCapability.MaxEntry)
                Dim userCount As Integer = Convert.ToInt32(Me.AuthSetting.AuthMode.AssignedAuthUser)
                count = maxEntry - userCount
            Case CAuthSetting.EAuthModeSimple.ErrorMode
                count = 0
        End Select

        Return count

    End Function

End Class

'------------------------------------------------------------------------------------------
'   Constraintsリスト
'------------------------------------------------------------------------------------------
<XmlType(Namespace:="DataObjectV23.Device")> _
Public Class CConstraintsDataList
    Inherits System.Collections.CollectionBase

    ''' <summary>
    ''' Typed access over CollectionBase for Constraints.CConstraintsDataInf entries. An index
    ''' outside 0 to Count - 1 throws ArgumentOutOfRangeException.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As Constraints.CConstraintsDataInf
        Get
            Return CType(List(index), Constraints.CConstraintsDataInf)
        End Get
        Set(ByVal value As Constraints.CConstraintsDataInf)
            List(index) = value
        End Set
    End Property

    Public Function Add(ByVal value As Constraints.CConstraintsDataInf) As Integer
        Return List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As Constraints.CConstraintsDataInf) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As Constraints.CConstraintsDataInf)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As Constraints.CConstraintsDataInf)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As Constraints.CConstraintsDataInf) As Boolean
        Return List.Contains(value)
    End Function

    ''' <summary>
    ''' Builds a new list in the same order from each entry's Copy, so adding or removing entries in
    ''' the copy leaves this list unchanged.
    ''' </summary>
    Public Function Copy() As CConstraintsDataList
        Dim objInfo As New CConstraintsDataList()
        Dim i As Integer
        For i = 0 To Me.Count - 1
            objInfo.Add(Me.Item(i).Copy)
        Next
        Return objInfo
    End Function

    ''' <summary>
    ''' Returns False for Nothing or a different count. Otherwise entries are compared by position,
    ''' so a reordered list is unequal.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If
        If objInfo.Count <> Me.Count Then
            Return False
        End If
        Dim i As Integer
        For i = 0 To Me.Count - 1
            If Not objInfo(i).Equals(Me.Item(i)) Then
                Return False
            End If
        Next
        Return True
    End Function

End Class
