''' <summary>
''' Holds one record of a numeric ID and seven text values (name, password, e-mail, mobile number,
''' affiliation, nationality and note), each behind a read/write property that stores and returns
''' exactly what it is given. No validation, trimming or conversion happens on any property. Until
''' set, ID reads 0 and every text property reads Nothing, so callers filling a form or a query
''' should check for Nothing before using a value.
''' </summary>
Public Class Lectinfo
    ''' <summary>
    ''' Each field backs one public property below; only that property's getter and setter touch it.
    ''' </summary>
    Private LectID As Long
    Private LectName As String
    Private LectPassword As String
    Private LectEmail As String
    Private LectMobile As String
    Private LectAffiliation As String
    Private LectNationality As String
    Private LectNote As String

    Public Property ID() As Long
        Get
            Return LectID

        End Get
        Set(value As Long)
            LectID = value
        End Set
    End Property

    Public Property FullName() As String
        Get
            Return LectName
        End Get
        Set(value As String)
            LectName = value
        End Set
    End Property
    ''' <summary>
    ''' The value is kept in memory exactly as assigned, the same as every other property here.
    ''' </summary>
    Public Property Password() As String
        Get
            Return LectPassword
        End Get
        Set(value As String)
            LectPassword = value
        End Set
    End Property

    Public Property EMail() As String
        Get
            Return LectEmail
        End Get
        Set(value As String)
            LectEmail = value
        End Set
    End Property

    Public Property MobileNo() As String
        Get
            Return LectMobile
        End Get
        Set(value As String)
            LectMobile = value
        End Set
    End Property
    Public Property Affiliation() As String
        Get
            Return LectAffiliation

        End Get
        Set(value As String)
            LectAffiliation = value
        End Set
    End Property
    Public Property Nationality() As String
        Get
            Return LectNationality
        End Get
        Set(value As String)
            LectNationality = value
        End Set
    End Property

    Public Property Note() As String
        Get
            Return LectNote
        End Get
        Set(value As String)
            LectNote = value
        End Set
    End Property
End Class
