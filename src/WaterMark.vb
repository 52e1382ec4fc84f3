'This is a sample custom attribute
Public Class Watermark
    Inherits System.Attribute
    'Declare a string data member
    Dim sString As String
    'Make the constructor that takes the string value as 
    'its argument, and assign the string to the data member.
    Public Sub New(ByVal str As String)
        sString = str
    End Sub

    ''' <summary>
    ''' Text reads and writes the same string the constructor stored, with no check for Nothing
    ''' or empty values.
    ''' </summary>
    Public Overridable Property Text() As String
        Get
            Return sString
        End Get

        Set(ByVal Value As String)
            sString = Value
        End Set
    End Property
End Class
