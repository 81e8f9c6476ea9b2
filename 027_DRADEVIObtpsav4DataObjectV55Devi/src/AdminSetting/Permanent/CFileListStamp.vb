' Wraps one registered file-stamp list. Copy gives the clone the list's own copy, and Equals
' defers to the list's Equals.
Namespace AdminSetting.Permanent
    Public Class CFileListStamp

#Region "Field"

        ''Network
        Private myRegistFileStampList As New Parameter.CRegistFileStampList

#End Region

#Region "Propaty"

        ''' <summary>
        ''' The list comes from the field initializer, so the empty constructor still leaves it
        ''' non-Nothing for Copy and Equals. Setting it to Nothing makes both methods throw.
        ''' </summary>
        Public Property RegistFileStampList() As Parameter.CRegistFileStampList
            Get
                Return Me.myRegistFileStampList
            End Get
            Set(ByVal Value As Parameter.CRegistFileStampList)
                Me.myRegistFileStampList = Value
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

        End Sub

        ''' <summary>
        ''' Copy クラス変数のコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFileListStamp
            Dim packClone As New CFileListStamp

            With packClone
                ' Overwrites the clone's freshly created list with the result of Copy on this
                ' instance's list.
                .RegistFileStampList = Me.RegistFileStampList.Copy

            End With

            Return packClone

        End Function

        Public Function Equals(ByVal objInfo As CFileListStamp) As Boolean
            Dim CommoninfoDest As CFileListStamp = objInfo

            If Not (Me.RegistFileStampList.Equals(CommoninfoDest.RegistFileStampList)) Then Return False

            Return True

        End Function

#End Region


    End Class
End Namespace
