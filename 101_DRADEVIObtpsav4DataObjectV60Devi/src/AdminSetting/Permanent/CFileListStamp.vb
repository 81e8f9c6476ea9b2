' Wraps a CRegistFileStampList created with each instance, with Copy and Equals delegating to the
' list's own Copy and Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    Public Class CFileListStamp
        Private myRegistFileStampList As CRegistFileStampList = New CRegistFileStampList()
        Public Property RegistFileStampList() As CRegistFileStampList
            Get
                Return myRegistFileStampList
            End Get
            Set(ByVal Value As CRegistFileStampList)
                myRegistFileStampList = Value
            End Set
        End Property


        ''' <summary>
        ''' The list is already created by the field initializer, so nothing else is needed here.
        ''' </summary>
        Public Sub New()

        End Sub
        Public Function Copy() As CFileListStamp
            Dim getCls As New CFileListStamp

            With getCls
                ' The new instance's default list is discarded and replaced by the result of
                ' RegistFileStampList.Copy.
                .RegistFileStampList = Me.RegistFileStampList.Copy
            End With

            Return getCls

        End Function
        Public Overloads Function Equals(ByVal objInfo As CFileListStamp) As Boolean

            With objInfo
                ' The result is whatever the list's Equals reports; a Nothing argument or list
                ' raises NullReferenceException here.
                If Me.RegistFileStampList.Equals(.RegistFileStampList) = False Then
                    Return False
                End If


                Return True
            End With

        End Function
    End Class

End Namespace
