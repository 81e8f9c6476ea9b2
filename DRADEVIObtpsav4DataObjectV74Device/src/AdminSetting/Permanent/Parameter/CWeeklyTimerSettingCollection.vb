' Keeps an ordered, typed list of weekly timer rules on top of CollectionBase, with Copy for a
' rule-by-rule duplicate, Equals for an order-sensitive content comparison, and a lookup of the
' first rule for a given week pattern.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Namespace AdminSetting.Permanent.Parameter

    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CWeeklyTimerSettingCollection
        Inherits System.Collections.CollectionBase


        Sub New()
        End Sub


        ''' <summary>
        ''' Collection class to hold CWeeklyTimerSetting
        ''' </summary>
        ''' <remarks></remarks>
        Public Default Property Item(ByVal index As Integer) As CWeeklyTimerSetting
            Get
                ' The cast holds because the typed Add, Insert and setter only let
                ' CWeeklyTimerSetting values in; an index outside 0 to Count-1 throws
                ' ArgumentOutOfRangeException.
                Return CType(List.Item(index), CWeeklyTimerSetting)
            End Get
            Set(ByVal value As CWeeklyTimerSetting)
                List.Item(index) = value
            End Set
        End Property


        Public Function Add(ByVal value As CWeeklyTimerSetting) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException; the return value is the
            ' new item's index.
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CWeeklyTimerSetting) As Integer
            ' IndexOf, Contains and Remove match by reference, because the element's Equals taking
            ' CWeeklyTimerSetting is an overload and the list calls Equals(Object); a
            ' content-equal copy is not found, and Remove of an absent item throws
            ' ArgumentException.
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CWeeklyTimerSetting)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CWeeklyTimerSetting)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CWeeklyTimerSetting) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' copy weekly timer settings
        ''' </summary>
        ''' <returns>copied weekly timer settings</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWeeklyTimerSettingCollection
            Dim objNewInstance As New CWeeklyTimerSettingCollection
            For intCnt As Integer = 0 To Me.Count - 1 Step 1
                ' Each element goes through its own Copy, so the new collection holds different
                ' rule instances in the same order.
                objNewInstance.Add(Me.Item(intCnt).Copy())
            Next
            Return objNewInstance
        End Function

        ''' <summary>
        ''' To compare the weekly timer setting collection content and content of a designated setting collection  
        ''' </summary>
        ''' <param name="objInfo">weekly timer setting collection</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWeeklyTimerSettingCollection) As Boolean

            Dim intCnt As Integer

            If objInfo Is Nothing Then

                Return False

            ElseIf objInfo.Count <> Me.Count Then

                Return False


            Else

                For intCnt = 0 To Me.Count - 1

                    ' Pairs are compared by position, so the same rules in a different order, such
                    ' as Mon then Tue against Tue then Mon, are unequal.
                    If Not objInfo.Item(intCnt).Equals(Me.Item(intCnt)) Then

                        Return False

                    End If

                Next

                Return True

            End If

        End Function

        ''' <summary>
        ''' Get Weekly Timer Setting Item by Week
        ''' </summary>
        ''' <param name="_Week">Week(ex. Mon,MonToWed)</param>
        ''' <returns>setting hit by param values</returns>
        ''' <remarks></remarks>
        Public Function GetItemByWeek(ByVal _Week As String) As CWeeklyTimerSetting

            For intCnt As Integer = 0 To Me.Count - 1

                ' Returns the first match and the stored instance itself, so changes to it change
                ' this collection; Nothing comes back when no rule matches or the list is empty.
                If Me.Item(intCnt).Week = _Week Then
                    Return Me.Item(intCnt)
                End If

            Next

            Return Nothing

        End Function

    End Class

End Namespace
