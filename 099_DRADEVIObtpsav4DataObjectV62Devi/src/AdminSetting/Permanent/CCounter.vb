' Pairs a collection of size-counter settings with a function-count setting, both Parameter
' objects. Copy gives each its own Copy and Equals asks each for its own Equals, returning False
' at the first difference; both expect the two members and the argument to be non-Nothing.
Namespace AdminSetting.Permanent
    Public Class CCounter

#Region "Field"

        ''' <summary>Size Counter Setting List</summary>
        Private mySizeCounterSettingList As New Parameter.CSizeCounterSettingCollection

        ''' <summary>Function Count Setting</summary>
        Private myFunctionCountSetting As New Parameter.CFunctionCountSetting

#End Region

#Region "Property"

        ''' <summary>Size Counter Setting List</summary>
        Public Property SizeCounterSettingList() As Parameter.CSizeCounterSettingCollection
            Get
                Return mySizeCounterSettingList
            End Get
            Set(ByVal value As Parameter.CSizeCounterSettingCollection)
                mySizeCounterSettingList = value
            End Set
        End Property

        ''' <summary>Function Count Setting</summary>
        Public Property FunctionCountSetting() As Parameter.CFunctionCountSetting
            Get
                Return myFunctionCountSetting
            End Get
            Set(ByVal value As Parameter.CFunctionCountSetting)
                myFunctionCountSetting = value
            End Set
        End Property

#End Region

        Public Sub New()


        End Sub

        Public Function Copy() As CCounter

            Dim objInfo As New CCounter

            With objInfo

                ' Both members are copied through their own Copy methods rather than by assigning
                ' this instance's references; how deep the collection is copied rests with
                ' CSizeCounterSettingCollection.Copy.
                .SizeCounterSettingList = Me.SizeCounterSettingList.Copy()

                .FunctionCountSetting = Me.FunctionCountSetting.Copy()


            End With

            Return objInfo

        End Function

        Public Function Equals(ByVal objInfo As CCounter) As Boolean
            With objInfo

                ' Collection equality, such as whether order matters, is decided by the
                ' collection's own Equals.
                If Me.SizeCounterSettingList.Equals(.SizeCounterSettingList) = False Then Return False
                If Me.FunctionCountSetting.Equals(.FunctionCountSetting) = False Then Return False

            End With

            Return True
        End Function
    End Class
End Namespace
