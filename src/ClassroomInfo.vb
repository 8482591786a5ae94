''' <summary>
''' Serializable holder of a single classroom name, which starts empty and is not checked when set.
''' </summary>
<Serializable()> Public Class ClassroomInfo

    Private m_sName As String = String.Empty

    'Getset accessors
    Public Property ClassroomName() As String
        Get
            Return Me.m_sName
        End Get
        Set(ByVal value As String)
            Me.m_sName = value
        End Set
    End Property

End Class
