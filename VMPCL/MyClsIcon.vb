Imports System.IO

''' <summary>
''' Icons given as "file,index", read from .ico files and from the icon groups of PE files.
''' </summary>
Partial Public Class MyClsIcon

    ''' <summary>
    ''' {file, index} of "file,index", split at the last comma; with no comma the index is "0".
    ''' Quotes around the file go.
    ''' </summary>
    Public Shared Function splitPathIndex(ByVal text As String) As String()
        Dim comma As Integer = text.LastIndexOf(","c)
        If comma < 0 Then Return New String() {text.Trim.Trim(""""c), "0"}
        Return New String() {text.Substring(0, comma).Trim.Trim(""""c), text.Substring(comma + 1).Trim}
    End Function

    ''' <summary>
    ''' The icon at index in the file, Nothing when the file or the icon isn't there. An .ico file
    ''' holds one icon, index 0.
    ''' </summary>
    Public Shared Function ExtractIcons(ByVal file As String, ByVal index As Integer) As Icon
        Try
            Dim bytes As Byte() = IO.File.ReadAllBytes(file)
            If PEResources.IsPE(bytes) Then
                bytes = New PEResources(bytes).IconFile(index)
            ElseIf index <> 0 Then
                Return Nothing
            End If
            If bytes Is Nothing Then Return Nothing
            Return New Icon(New MemoryStream(bytes))
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>The icon as a bitmap, 32x32 when large, else 16x16; Nothing when there is none.</summary>
    Public Shared Function GetIconFromFilename(ByVal file As String, ByVal index As Short, ByVal large As Boolean) As Bitmap
        Dim icon As Icon = ExtractIcons(file, index)
        If icon Is Nothing Then Return Nothing
        Dim size As Integer = If(large, 32, 16)
        Return New Bitmap(New Icon(icon, size, size).ToBitmap, size, size)
    End Function
End Class
