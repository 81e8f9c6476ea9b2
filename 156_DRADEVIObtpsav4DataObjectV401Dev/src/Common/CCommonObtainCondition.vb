' Describes how data is to be obtained: a type string, an offset range, a specified number and an
' index range, the two ranges being CCommonOffsetRange objects created with the instance. Copy and
' Equals treat the strings directly and hand the ranges to CCommonOffsetRange's own Copy and
' Equals, which work on Start and Length strings, so the whole condition copies with no shared
' mutable parts.
Option Strict On

Namespace Common
''' <summary>
''' Obtain条件
''' </summary>
''' <remarks></remarks>
Public Class CCommonObtainCondition

#Region "プロパティ"

    ''' <summary>
    ''' Obtain条件 Typeを示す
    ''' </summary>
    ''' <remarks></remarks>
    Private myType As String = ""
    ''' <summary>
    ''' Obtain条件 Typeを示す
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Type() As String
        Get
            Return Me.myType
        End Get
        Set(ByVal Value As String)
            Me.myType = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtain条件 OffsetRange
    ''' </summary>
    ''' <remarks></remarks>
    Private myOffsetRange As New CCommonOffsetRange
    ''' <summary>
    ''' Obtain条件 OffsetRange
    ''' </summary>
    ''' <remarks></remarks>
    Public Property OffsetRange() As CCommonOffsetRange
        Get
            Return Me.myOffsetRange
        End Get
        Set(ByVal Value As CCommonOffsetRange)
            ' Assigning Nothing here makes Copy and Equals throw, since both call methods on the
            ' range.
            Me.myOffsetRange = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtain条件 indexによる取得条件
    ''' </summary>
    ''' <remarks></remarks>
    Private mySpecifiedNo As String = ""
    ''' <summary>
    ''' Obtain条件 indexによる取得条件
    ''' </summary>
    ''' <remarks></remarks>
    Public Property SpecifiedNo() As String
        Get
            Return Me.mySpecifiedNo
        End Get
        Set(ByVal Value As String)
            Me.mySpecifiedNo = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtain条件 indexの検索範囲
    ''' </summary>
    ''' <remarks></remarks>
    Private myIndexRange As New CCommonOffsetRange
    ''' <summary>
    ''' Obtain条件 indexの検索範囲
    ''' </summary>
    ''' <remarks></remarks>
    Public Property IndexRange() As CCommonOffsetRange
        Get
            Return Me.myIndexRange
        End Get
        Set(ByVal Value As CCommonOffsetRange)
            Me.myIndexRange = Value
        End Set
    End Property

#End Region

#Region "コンストラクタ"

#End Region

#Region "Function"

    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns>コピー結果</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CCommonObtainCondition

        ' Both ranges get new CCommonOffsetRange objects from their Copy, so editing a range on
        ' the copy leaves the source untouched.
        Dim cls As New CCommonObtainCondition

        With cls
            .Type = Me.Type
            .OffsetRange = Me.OffsetRange.Copy()
            .SpecifiedNo = Me.SpecifiedNo
            .IndexRange = Me.IndexRange.Copy()

        End With

        Copy = cls
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <returns>比較結果</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CCommonObtainCondition) As Boolean

        ' Checks Type, OffsetRange, SpecifiedNo and IndexRange in that order, returning False at
        ' the first mismatch. For example, equal types with OffsetRange Start "0" Length "10"
        ' against Start "0" Length "20" fail at the second check. objInfo must not be Nothing.
        With objInfo
            If Not (Me.Type.Equals(.Type)) Then
                Return False
            End If
            If Not (Me.OffsetRange.Equals(.OffsetRange)) Then
                Return False
            End If
            If Not (Me.SpecifiedNo.Equals(.SpecifiedNo)) Then
                Return False
            End If
            If Not (Me.IndexRange.Equals(.IndexRange)) Then
                Return False
            End If
        End With

        ' Reached only when every string and both ranges match.
        Return True

    End Function

#End Region


End Class
End Namespace
