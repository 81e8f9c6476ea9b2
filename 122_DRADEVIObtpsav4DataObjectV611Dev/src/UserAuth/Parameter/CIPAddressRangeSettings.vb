' Describes an IP filter setting made of an On/Off switch kept as text and an ordered list of
' CAddressRange entries, both serialized under their XmlType names. CIPAddressRangeList is a typed
' CollectionBase: its Copy clones each range through that range's Copy, and its Equals compares
' the counts and then the ranges by position. CIPAddressRangeSettings owns one such list, and its
' Equals compares the list only when the filter is On, so range differences are ignored while
' filtering is Off.
Option Explicit On
Imports System
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    <XmlType(TypeName:="IPAddressRangeList")>
    Public Class CIPAddressRangeList
        Inherits CollectionBase


        Default Public Property Item(ByVal index As Integer) As CAddressRange
            Get
                Return DirectCast(List.Item(index), CAddressRange)
            End Get
            Set(ByVal value As CAddressRange)
                List.Item(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CAddressRange) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove go through Object.Equals, so they match by the
        ''' CAddressRange type's own Equals(Object) rules, which is reference identity unless that
        ''' type overrides it.
        ''' </summary>
        Public Function IndexOf(ByVal value As CAddressRange) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CAddressRange)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CAddressRange)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CAddressRange) As Boolean
            Return List.Contains(value)
        End Function

#Region "コピーメソッド"
        Public Function Copy() As CIPAddressRangeList
            Dim objList As New CIPAddressRangeList()
            Dim i As Integer

            For i = 0 To Count - 1

                objList.Add(Me(i).Copy())
            Next

            Return objList

        End Function
#End Region

#Region "比較メソッド"
        ''' <summary>
        ''' Returns False for Nothing or a different Count, then compares the ranges pairwise by
        ''' position, with CAddressRange.Equals deciding each pair.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIPAddressRangeList) As Boolean
            Dim i As Integer

            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i = 0 To Count - 1
                If Not objInfo(i).Equals(Me(i)) Then
                    Return False
                End If
            Next i

            Return True

        End Function
#End Region
    End Class

    <XmlType(TypeName:="IPAddressRangeSettings")>
    Public Class CIPAddressRangeSettings

#Region "定数定義"
        '共通
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region 'End 定数定義

        Private myIPFilterAllow As String
        ''' <summary>
        ''' Created in the constructor; Copy and Equals call methods on it, so it has to hold an
        ''' object when they run.
        ''' </summary>
        Private myIPAddressRangeList As CIPAddressRangeList

#Region "プロパティ"

        Public Property IPFilterAllow() As String
            Get
                Return (myIPFilterAllow)
            End Get
            Set(ByVal value As String)
                myIPFilterAllow = value
            End Set
        End Property 'IPFilterAllow

        Public Property IPAddressRangeList() As CIPAddressRangeList
            Get
                Return (myIPAddressRangeList)
            End Get
            Set(ByVal value As CIPAddressRangeList)
                myIPAddressRangeList = value
            End Set
        End Property 'IPAddressRangeList

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ' Starts as "Off", so IsIPFilterAllow is False for a new object.
            myIPFilterAllow = COMMON_OFF
            myIPAddressRangeList = New CIPAddressRangeList
        End Sub
#End Region

#Region "コピーメソッド"
        Public Function Copy() As CIPAddressRangeSettings
            Dim objInfo As New CIPAddressRangeSettings()

            With objInfo
                .IPFilterAllow = Me.IPFilterAllow
                ' Deep-copies the range list so the copy can be edited on its own; the switch
                ' string is shared because strings are immutable.
                .IPAddressRangeList = Me.IPAddressRangeList.Copy()
            End With

            Return objInfo

        End Function
#End Region

#Region "比較メソッド"
        Public Function Equals(ByVal objInfo As CIPAddressRangeSettings) As Boolean

            'インスタンス
            With objInfo

                If Not Me.IPFilterAllow.Equals(.IPFilterAllow) Then
                    Return False
                End If

                ' The switch strings already matched above, so when this side is On both sides are
                ' On; two Off settings with different ranges therefore compare equal.
                If Me.IsIPFilterAllow Then
                    If Not Me.IPAddressRangeList.Equals(.IPAddressRangeList) Then
                        Return False
                    End If
                End If

            End With

            Return (True)

        End Function
#End Region

#Region "SELECTEDの状態取得 処理"
        ''' <summary>
        ''' IPFilterAllowのSelected状態のON/OFF(コンバート値)
        ''' </summary>
        <XmlIgnore()>
        Public Property IsIPFilterAllow() As Boolean
            Get
                ' Nothing or empty text reads as Off without changing the field, unlike IsSslOn in
                ' the server entry type, which writes "Off" back.
                If String.IsNullOrEmpty(myIPFilterAllow) Then
                    Return False
                End If

                ' Ordinal and case-sensitive, so "on" reads as False.
                If myIPFilterAllow.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                ' Writes only the two constants, so a value set here reads back unchanged through
                ' the getter.
                If value Then
                    myIPFilterAllow = COMMON_ON
                Else
                    myIPFilterAllow = COMMON_OFF
                End If
            End Set
        End Property ' IsIPFilterAllow()
#End Region

    End Class

End Namespace
