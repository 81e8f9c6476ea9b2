' Holds two string settings for a create condition, auto and overwrite, in the
' DataObjectV31.Device.Common XML namespace. Both start as empty strings. Copy copies the text
' across, and Equals compares the pair ordinally and returns False at the first mismatch.
Namespace Common
    <System.Xml.Serialization.XmlTypeAttribute(namespace:="DataObjectV31.Device.Common")> _
Public Class CCommonCreateCondition

#Region "Property"
        ''' <summary>
        ''' get or set Auto element
        ''' </summary>
        Private myAuto As String = ""
        ''' <summary>
        ''' The property has no XmlElement attribute, so XmlSerializer names the element after the
        ''' property, AutoInfo, not after the field or its summary.
        ''' </summary>
        Public Property AutoInfo() As String
            Get
                Return myAuto
            End Get
            Set(ByVal value As String)
                myAuto = value
            End Set
        End Property

        ''' <summary>
        ''' get or set Overwrite element
        ''' </summary>
        Private myOverWrite As String = ""
        Public Property OverWrite() As String
            Get
                Return myOverWrite
            End Get
            Set(ByVal value As String)
                myOverWrite = value
            End Set
        End Property
#End Region

#Region "Methods"

        Public Function Copy() As CCommonCreateCondition
            Dim ret As CCommonCreateCondition = New CCommonCreateCondition
            With ret
                .AutoInfo = AutoInfo
                .OverWrite = OverWrite
            End With
            Return ret
        End Function

        '''------------------------------------------------------------------------------
        ''' <summary>
        '''     イコールメソッド.</summary>
        ''' <param name="objInfo">
        '''     比較対象の値オブジェクト</param>
        ''' <returns>
        '''     判定結果</returns>
        '''------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CCommonCreateCondition) As Boolean

            ' Empty and Nothing are not equal here: a default "" against an argument whose
            ' AutoInfo is Nothing gives False, while a Nothing argument throws.
            Dim Obj As CCommonCreateCondition = objInfo

            If Not Me.AutoInfo.Equals(Obj.AutoInfo) Then
                Return False
            End If
            If Not Me.OverWrite.Equals(Obj.OverWrite) Then
                Return False
            End If

            Return True
        End Function

#End Region

    End Class
End Namespace
