' Groups two detail counter lists, one by size and one by mode, so they travel together through
' XML serialization under the Counter namespace. Both lists are created at construction. Copy and
' Equals hand off to each list's own Copy and Equals, always handling the by-size list first.
Option Strict On
Imports System.Xml.Serialization

Namespace AdminInfo.Counter

    ''' <summary>
    ''' DetailCounter情報定義
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2017/08/19 DataObjectV64s new 
    ''' </history>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.AdminInfo.Counter")> _
    Public Class CDetailCounterInfo

        ''' <summary>
        ''' Initialised to an empty list so that Copy and Equals can call into it on a fresh
        ''' instance. It must still hold a list whenever those methods run.
        ''' </summary>
        Private myBySizeCounterInfoList As Parameter.CBySizeCounterInfoList = New Parameter.CBySizeCounterInfoList()
        Public Property BySizeCounterInfoList As Parameter.CBySizeCounterInfoList
            Get
                Return Me.myBySizeCounterInfoList
            End Get
            Set(ByVal value As Parameter.CBySizeCounterInfoList)
                Me.myBySizeCounterInfoList = value
            End Set
        End Property


        Private myModeCounterInfoList As Parameter.CModeCounterInfoList = New Parameter.CModeCounterInfoList()
        Public Property ModeCounterInfoList As Parameter.CModeCounterInfoList
            Get
                Return Me.myModeCounterInfoList
            End Get
            Set(ByVal value As Parameter.CModeCounterInfoList)
                Me.myModeCounterInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new
        ''' </history>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new
        ''' </history>
        Public Function Copy() As CDetailCounterInfo
            Dim wNewInstance As New CDetailCounterInfo()
            With wNewInstance
                ' Uses each list's own Copy rather than assigning the list itself. Assigning the
                ' list would leave both instances holding the same list object, so an Add on one
                ' would show up in the other.
                .BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy()
                .ModeCounterInfoList = Me.ModeCounterInfoList.Copy()
            End With
            Return wNewInstance
        End Function

        ''' <summary>
        ''' 同一判定
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new
        ''' </history>
        Public Overloads Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean
            ' The argument must be an instance. A difference in the by-size lists returns False
            ' before the mode lists are compared, so the result rests entirely on how those two
            ' list types define Equals.
            With objInfo
                If Me.BySizeCounterInfoList.Equals(.BySizeCounterInfoList) = False Then
                    Return False
                End If
                If Me.ModeCounterInfoList.Equals(.ModeCounterInfoList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

End Namespace
