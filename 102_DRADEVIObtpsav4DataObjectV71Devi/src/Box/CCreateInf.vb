' Holds two name strings and a CCommonTime value, with Copy to build a separate instance and a
' typed Equals to compare them field by field. The public parameterless constructor and read/write
' properties let XmlSerializer build it under the DataObjectV71.Device.Box XML namespace.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common

Namespace Box
    <System.Xml.Serialization.XmlType(Namespace := "DataObjectV71.Device.Box")> Public Class CCreateInf
        Private myUserName As String
        Private myCreatorName As String
        Private myTime As CCommonTime

        'ユーザ名
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property
        'オブジェクトの作成者 
        Public Property CreatorName() As String
            Get
                Return myCreatorName
            End Get
            Set(ByVal Value As String)
                myCreatorName = Value
            End Set
        End Property
        'オブジェクトの作成時刻
        Public Property Time() As CCommonTime
            Get
                Return myTime
            End Get
            Set(ByVal Value As CCommonTime)
                myTime = Value
            End Set
        End Property

        ''' <summary>
        ''' Empty strings and a fresh CCommonTime mean that Copy and Equals never meet Nothing on a
        ''' newly built instance.
        ''' </summary>
        Public Sub New()
            Me.myUserName = ""
            Me.myCreatorName = ""
            Me.myTime = New CCommonTime
        End Sub

        Public Function Copy() As CCreateInf
            Dim obj As CCreateInf

            obj = New CCreateInf
            obj.UserName = Me.UserName
            obj.CreatorName = Me.CreatorName
            ' Time is set from CCommonTime.Copy instead of assigning this instance's reference.
            obj.Time = Me.Time.Copy

            Return obj
        End Function

        ''' <summary>
        ''' This is Overloads, not Overrides, so Object.Equals(Object) is unchanged. The string
        ''' checks are ordinal and case-sensitive, and objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCreateInf) As Boolean
            With objInfo
                If Me.UserName.Equals(.UserName) = False Then Return False
                If Me.CreatorName.Equals(.CreatorName) = False Then Return False
                If Me.Time.Equals(.Time) = False Then Return False

                Return True
            End With
        End Function
    End Class
End Namespace
