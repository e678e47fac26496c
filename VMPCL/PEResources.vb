Imports System.IO
Imports System.Text

''' <summary>
''' Reads the resource directory of a PE file (.dll, .exe): its icon groups and its string tables.
''' A file that is not a well-formed PE throws from the constructor or the readers.
''' </summary>
Friend Class PEResources
    Private Const RT_ICON As Integer = 3, RT_STRING As Integer = 6, RT_GROUP_ICON As Integer = 14

    Private ReadOnly bytes As Byte()
    Private ReadOnly sectionTable, sectionCount, root As Integer

    Public Sub New(ByVal bytes As Byte())
        Me.bytes = bytes
        Dim pe As Integer = BitConverter.ToInt32(bytes, &H3C)
        If BitConverter.ToInt32(bytes, pe) <> &H4550 Then Throw New InvalidDataException("Not a PE file")
        sectionCount = BitConverter.ToUInt16(bytes, pe + 6)
        Dim optionalHeader As Integer = pe + 24
        sectionTable = optionalHeader + BitConverter.ToUInt16(bytes, pe + 20)
        ' The data directories follow the optional header's fields, which are longer in PE32+. The
        ' resource directory is the third.
        Dim directories As Integer = optionalHeader + If(BitConverter.ToUInt16(bytes, optionalHeader) = &H20B, 112, 96)
        root = FileOffset(BitConverter.ToInt32(bytes, directories + 16))
    End Sub

    Public Shared Function IsPE(ByVal bytes As Byte()) As Boolean
        Return bytes.Length > &H40 AndAlso bytes(0) = AscW("M"c) AndAlso bytes(1) = AscW("Z"c)
    End Function

    Private Function FileOffset(ByVal rva As Integer) As Integer
        For i As Integer = 0 To sectionCount - 1
            Dim section As Integer = sectionTable + 40 * i
            Dim address As Integer = BitConverter.ToInt32(bytes, section + 12)
            If rva >= address AndAlso rva < address + Math.Max(BitConverter.ToInt32(bytes, section + 8), BitConverter.ToInt32(bytes, section + 16)) Then
                Return rva - address + BitConverter.ToInt32(bytes, section + 20)
            End If
        Next
        Throw New InvalidDataException("RVA outside the sections")
    End Function

    ''' <summary>
    ''' The entries of a resource directory in their stored order (names first, then IDs rising) as
    ''' {ID, offset from the root}; a named entry has ID -1.
    ''' </summary>
    Private Function Children(ByVal directory As Integer) As List(Of Integer())
        Dim result As New List(Of Integer())
        Dim at As Integer = root + directory
        Dim count As Integer = BitConverter.ToUInt16(bytes, at + 12) + BitConverter.ToUInt16(bytes, at + 14)
        For i As Integer = 0 To count - 1
            Dim name As UInteger = BitConverter.ToUInt32(bytes, at + 16 + 8 * i)
            Dim offset As Integer = CInt(BitConverter.ToUInt32(bytes, at + 20 + 8 * i) And &H7FFFFFFFUI)
            result.Add(New Integer() {If(name >= &H80000000UI, -1, CInt(name)), offset})
        Next
        Return result
    End Function

    Private Function Entries(ByVal type As Integer) As List(Of Integer())
        For Each entry As Integer() In Children(0)
            If entry(0) = type Then Return Children(entry(1))
        Next
        Return New List(Of Integer())
    End Function

    ''' <summary>The data of an entry in its first language.</summary>
    Private Function Data(ByVal entry As Integer()) As Byte()
        Dim leaf As Integer = root + Children(entry(1))(0)(1)
        Dim result(BitConverter.ToInt32(bytes, leaf + 4) - 1) As Byte
        Array.Copy(bytes, FileOffset(BitConverter.ToInt32(bytes, leaf)), result, 0, result.Length)
        Return result
    End Function

    Private Function Find(ByVal type As Integer, ByVal id As Integer) As Byte()
        For Each entry As Integer() In Entries(type)
            If entry(0) = id Then Return Data(entry)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The icon group at index as the bytes of an .ico file, Nothing when there is none. As in
    ''' Windows, an index counts the groups in resource order and a negative one names a group's ID.
    ''' </summary>
    Public Function IconFile(ByVal index As Integer) As Byte()
        Dim groups As List(Of Integer()) = Entries(RT_GROUP_ICON)
        Dim group As Byte()
        If index < 0 Then
            group = Find(RT_GROUP_ICON, -index)
        ElseIf index < groups.Count Then
            group = Data(groups(index))
        Else
            Return Nothing
        End If
        If group Is Nothing Then Return Nothing
        ' The group holds an .ico header whose 14-byte entries name RT_ICON images by ID; the file's
        ' 16-byte entries give each image's offset instead.
        Dim count As Integer = BitConverter.ToUInt16(group, 4)
        Using stream As New MemoryStream, writer As New BinaryWriter(stream)
            writer.Write(group, 0, 6)
            Dim images As New List(Of Byte())
            Dim offset As Integer = 6 + 16 * count
            For i As Integer = 0 To count - 1
                Dim image As Byte() = Find(RT_ICON, BitConverter.ToUInt16(group, 6 + 14 * i + 12))
                If image Is Nothing Then Return Nothing
                writer.Write(group, 6 + 14 * i, 8)
                writer.Write(image.Length)
                writer.Write(offset)
                offset += image.Length
                images.Add(image)
            Next
            For Each image As Byte() In images
                writer.Write(image)
            Next
            Return stream.ToArray()
        End Using
    End Function

    ''' <summary>The string with this ID from the string tables, "" when there is none.</summary>
    Public Function GetString(ByVal id As Integer) As String
        ' Each table holds 16 length-prefixed UTF-16 strings; table n holds the IDs 16 (n - 1) on.
        Dim table As Byte() = Find(RT_STRING, id \ 16 + 1)
        If table Is Nothing Then Return ""
        Dim at As Integer = 0
        For i As Integer = 0 To id Mod 16 - 1
            at += 2 + 2 * BitConverter.ToUInt16(table, at)
        Next
        Return Encoding.Unicode.GetString(table, at + 2, 2 * BitConverter.ToUInt16(table, at))
    End Function
End Class
