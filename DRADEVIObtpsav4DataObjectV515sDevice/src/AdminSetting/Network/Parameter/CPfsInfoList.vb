Option Explicit On
Option Strict On
Imports System.Collections

Namespace AdminSetting.Network.Parameter

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' PFS information list.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <System.Xml.Serialization.XmlTypeAttribute(Typename:="PfsInfoList")> _
    Public Class CPfsInfoList
        Inherits System.Collections.CollectionBase

#Region " Const "
        ''' <summary>
        ''' Upper bound on entries for this list. Add and Insert here do not check it, so a caller
        ''' that must stay within it has to test Count before adding.
        ''' </summary>
        Public Const MAX_COUNT As Integer = 10
#End Region

#Region " Property & Method "
        Public Sub New()
        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Collection of Item of CPfsInfo.
        ''' </summary>
        ''' <param name="index">Index (0 based)</param>
        ''' <value>CPfsInfo object</value>
        ''' <returns>CPfsInfo object</returns>
        ''' -----------------------------------------------------------------------------
        Default Public Property Item(ByVal index As Integer) As CPfsInfo
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(Me.List.Item(index), CPfsInfo)
            End Get
            Set(ByVal Value As CPfsInfo)
                Me.List.Item(index) = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Add CPfsInfo object to myself. </summary>
        ''' <param name="value">CPfsInfo object</param>
        ''' <returns>Collection Index</returns>
        ''' -----------------------------------------------------------------------------
        Public Function Add(ByVal value As CPfsInfo) As Integer
            Return Me.List.Add(value)
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Search collection Index. </summary>
        ''' <param name="value">CPfsInfo object</param>
        ''' <returns>Collection Index</returns>
        ''' -----------------------------------------------------------------------------
        Public Function IndexOf(ByVal value As CPfsInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Insert CPfsInfo object into myself. </summary>
        ''' <param name="index">Index (0 based)</param>
        ''' <param name="value">CPfsInfo object</param>
        ''' -----------------------------------------------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal value As CPfsInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Remove specified CPfsInfo object from myself. </summary>
        ''' <param name="value">CPfsInfo object</param>
        ''' -----------------------------------------------------------------------------
        Public Sub Remove(ByVal value As CPfsInfo)
            Me.List.Remove(value)
        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Check whether specified CPfsInfo object is included myself. </summary>
        ''' <param name="value">CPfsInfo object</param>
        ''' <returns>True - included, False - not included</returns>
        ''' -----------------------------------------------------------------------------
        Public Function Contains(ByVal value As CPfsInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Copied this instance of properties value to new Instance properties.
        ''' </summary>
        ''' <returns>copied object</returns>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As CPfsInfoList
            ' The result holds whatever each item's Copy returns, in the same order. An empty list
            ' gives an empty list.
            Dim objList As New CPfsInfoList()
            For intIndex As Integer = 0 To Me.Count - 1
                objList.Add(Me.Item(intIndex).Copy())
            Next
            Return objList
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Equals values of this and target CPfsInfoList. </summary>
        ''' <param name="objInfo">target object</param>
        ''' <returns>True - equals, False - not equals</returns>
        ''' -----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CPfsInfoList) As Boolean
            ' Nothing is never equal. Lists of different length differ without any item being
            ' compared.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            ' Items are compared by position, so the same entries in a different order are not
            ' equal.
            For intIndex As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(intIndex).Equals(Me.Item(intIndex)) Then Return False
            Next
            Return True
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Check whether any entry is registered. </summary>
        ''' <returns>True - registered entry exists, False - none</returns>
        ''' -----------------------------------------------------------------------------
        Public Function IsEnable() As Boolean
            ' True as soon as one item is a registered entry. An empty list, or one with no
            ' registered entry, gives False.
            For intIndex As Integer = 0 To Me.Count - 1
                If Me.Item(intIndex).IsEntry Then Return True
            Next
            Return False
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Check whether every item is a registered entry without settings. </summary>
        ''' <returns>True - all without settings, False - otherwise</returns>
        ''' -----------------------------------------------------------------------------
        Public Function IsAllDisable() As Boolean
            ' Counts registered entries that have no key, no address and capsule mode "Off". The
            ' result is True only when that count reaches Count, so any unregistered item makes it
            ' False. Example: 3 items, 2 registered and blank, 1 unregistered gives 2 against 3,
            ' so False. An empty list gives 0 against 0, so True.
            Dim intCount As Integer = 0
            For intIndex As Integer = 0 To Me.Count - 1
                With Me.Item(intIndex)
                    If .IsEntry Then
                        ' VB string "=" treats Nothing as equal to "", so a key or address left as
                        ' Nothing counts as empty here. A CapsuleMode that is empty or Nothing
                        ' does not read as "Off", so that item is left out of the count.
                        If .PreSharedKey = "" And .Address = "" And .CapsuleMode = "Off" Then
                            intCount += 1
                        End If
                    End If
                End With
            Next
            If intCount = Me.Count Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Check whether registered entries share an address. </summary>
        ''' <returns>True - duplicate found, False - not found</returns>
        ''' -----------------------------------------------------------------------------
        Public Function IsFoundDuplicateAddress() As Boolean
            ' Only registered entries take part, on both sides of the comparison. Two registered
            ' entries that both have an empty address count as a duplicate. Each pair is checked
            ' from both ends, so the cost grows with the square of Count.
            For intIndex As Integer = 0 To Me.Count - 1
                If Me.Item(intIndex).IsEntry Then
                    If IsDuplicateAddress(intIndex, Me.Item(intIndex).Address) Then Return True
                End If
            Next
            Return False
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Check whether another registered entry has the specified address. </summary>
        ''' <param name="intIndex">Index of the entry to skip</param>
        ''' <param name="strAddress">Address</param>
        ''' <returns>True - duplicate, False - not duplicate</returns>
        ''' -----------------------------------------------------------------------------
        Private Function IsDuplicateAddress(ByVal intIndex As Integer, ByVal strAddress As String) As Boolean
            ' The skip is by position, not by object. The same object added at two positions is
            ' matched against itself and reported as a duplicate.
            For intCheck As Integer = 0 To Me.Count - 1
                If Not (intCheck = intIndex) Then
                    If Me.Item(intCheck).IsEntry Then
                        If Me.Item(intCheck).Address = strAddress Then Return True
                    End If
                End If
            Next
            Return False
        End Function

#End Region

    End Class
End Namespace
