''' <summary>
''' Current connection and user of the application, set by the login window
''' </summary>
Module Configuration
    Public LoginUser As String
    Public CFDataSource As String
    Public CFDatabase As String
    Public CFUser As String
    Public ConnectionStr As String
End Module
