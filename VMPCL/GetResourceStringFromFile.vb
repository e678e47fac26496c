''' <summary>
''' Strings from the string tables of PE files, as Windows' FriendlyTypeName values name them.
''' </summary>
Public Class GetResourceStringFromFile

    ''' <summary>
    ''' The string with this ID, with environment variables in the file name expanded; "" when the
    ''' file or the string isn't there.
    ''' </summary>
    Public Shared Function GetResourceStringFromFile(ByVal file As String, ByVal id As Integer) As String
        Try
            Return New PEResources(IO.File.ReadAllBytes(Environment.ExpandEnvironmentVariables(file))).GetString(id)
        Catch
            Return ""
        End Try
    End Function
End Class
