''' <summary>
''' Contact group object
''' </summary>
Public Class C_Group

#Region "Creation"

    Public Sub New(ByVal ContactGUID As String, ByVal Description As String)
        _ContactGUID = ContactGUID
        _Description = Description
    End Sub


    Public Sub New(ByVal Description As String)
        _Description = Description
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Get the Category Description of the object
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            _Description = Value
        End Set
    End Property

    Private _ContactGUID As String
    ''' <summary>
    ''' Get the ContactGUID of the object
    ''' </summary>
    ''' <value>String Value</value>
    ''' <returns>Private variable</returns>
    ''' <remarks></remarks>
    Public Property ContactGUID() As String
        Get
            Return _ContactGUID
        End Get
        Set(ByVal Value As String)
            _ContactGUID = Value
        End Set
    End Property
#End Region

    'Category
    Private _Category As String

    'Description
    Private _Description As String

    Public ReadOnly Property Category() As String
        Get
            Return _Category
        End Get
    End Property

    ''' <summary>
    ''' Return string representation of object
    ''' </summary>
    ''' <returns>Group string</returns>
    ''' <remarks></remarks>
    Public Overrides Function ToString() As String
        Return Description
    End Function

End Class
