' Wraps the fax line network settings in one child object that the constructor creates. Copy gives
' the clone a copy of that child, and Equals delegates to the child's Equals.
Namespace AdminSetting.Permanent

    Public Class CFaxLineSetting

#Region "Field"

        ''Network
        Private myNetworkSetting As CFaxLineNetworkSetting

#End Region

#Region "Propaty"

        Public Property NetworkSetting() As CFaxLineNetworkSetting
            Get
                Return Me.myNetworkSetting
            End Get
            Set(ByVal value As CFaxLineNetworkSetting)
                Me.myNetworkSetting = value
            End Set
        End Property

#End Region

#Region "Method"

        ''' <summary>
        ''' Copy クラスのバッファクリア
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()

            ' The child is created here rather than at its declaration. Copy and Equals
            ' dereference it without a check, so it must be set before either is called.
            Me.myNetworkSetting = New CFaxLineNetworkSetting()
        End Sub

        ''' <summary>
        ''' Copy クラス変数のコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFaxLineSetting
            Dim packClone As New CFaxLineSetting

            With packClone
                ' Replaces the child that the constructor made with a copy of this instance's
                ' child, so the two instances do not share it.
                .NetworkSetting = Me.NetworkSetting.Copy

            End With

            Return packClone

        End Function

        Public Function Equals(ByVal objInfo As CFaxLineSetting) As Boolean
            Dim CommoninfoDest As CFaxLineSetting = objInfo

            If Not (Me.NetworkSetting.Equals(CommoninfoDest.NetworkSetting)) Then Return False

            Return True

        End Function

#End Region

    End Class
End Namespace
