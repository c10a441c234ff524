''' <summary>
''' Writes NBH files as ../shared/nbh-format.md lays them out, for the tests.
''' </summary>
Friend Module NbhWriter

    ''' <summary>
    ''' An image of the given length that starts with the HTCIMAGE header.
    ''' </summary>
    Friend Function HeaderImage(ByVal deviceName As String, ByVal cid As String, ByVal version As String, ByVal lang As String, ByVal sections() As UInteger, Optional ByVal length As Integer = 488) As Byte()
        Dim image(length - 1) As Byte
        Dim put = Sub(field As String, offset As Integer) Text.Encoding.ASCII.GetBytes(field).CopyTo(image, offset)
        put("HTCIMAGE", 0)
        put(deviceName, 8)
        For i As Integer = 0 To sections.Length - 1
            BitConverter.GetBytes(sections(i)).CopyTo(image, 40 + i * 4)
        Next
        put(cid, 424)
        put(version, 456)
        put(lang, 472)
        Return image
    End Function

    ''' <summary>
    ''' Wraps the image in blocks of chunk bytes, each with a 4-byte signature; the last one's flag is 2.
    ''' </summary>
    Friend Sub WriteNbh(ByVal path As String, ByVal image() As Byte, Optional ByVal chunk As Integer = 65536)
        Using writer As New IO.BinaryWriter(IO.File.Create(path))
            writer.Write(Text.Encoding.ASCII.GetBytes("R000FF" & vbLf & New String("S"c, 16)))
            For offset As Integer = 0 To image.Length - 1 Step chunk
                Dim dataLength As Integer = Math.Min(chunk, image.Length - offset)
                writer.Write(CUInt(dataLength))
                writer.Write(4UI)
                writer.Write(CByte(If(offset + chunk >= image.Length, 2, 1)))
                writer.Write(image, offset, dataLength)
                writer.Write(Text.Encoding.ASCII.GetBytes("sign"))
            Next
        End Using
    End Sub

End Module

Public Class NBHRomClassTests
    Implements IDisposable

    Private ReadOnly nbhPath As String = IO.Path.GetTempFileName()

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.Delete(nbhPath)
    End Sub

    <Fact>
    Public Sub ReadJoinsBlocksAndNamesSections()
        Dim sections() As UInteger = {&H101, &H202, &H301, &H401, &H600, &H601, &H900, &H500}
        ' A text ends at its first zero byte; a 256-byte chunk puts the header across two blocks
        WriteNbh(nbhPath, HeaderImage("KOVS10000", "HTC__001", "1.93.405.1", "WWE" & ChrW(0) & "junk", sections, 600), 256)

        Dim nbhFile As NBHRomClass = NBHRomClass.Read(nbhPath)
        Assert.Equal("KOVS10000", nbhFile.DeviceName)
        Assert.Equal("HTC__001", nbhFile.CID)
        Assert.Equal("1.93.405.1", nbhFile.Version)
        Assert.Equal("WWE", nbhFile.LangID)
        Assert.Equal(256, nbhFile.chunkDataDefault)
        Dim names As New List(Of String)
        For i As Integer = 0 To sections.Length
            names.Add(nbhFile.SectionTypeText(i))
        Next
        Assert.Equal({"G3 IPL", "G4 SPL", "Radio (GSM)", "OS", "Main splash", "Sub splash", "Extended ROM", "Unknown section", "Unknown section"}, names)
        Assert.Equal(0UI, nbhFile.SectionType(sections.Length))
    End Sub

    <Fact>
    Public Sub ReadRejectsWhatIsNoWholeNbh()
        IO.File.WriteAllText(nbhPath, "R000FE" & vbLf & New String("x"c, 100))
        Assert.Contains("Not an NBH file", Assert.Throws(Of IO.InvalidDataException)(Function() NBHRomClass.Read(nbhPath)).Message)

        ' The last block loses its last byte
        WriteNbh(nbhPath, HeaderImage("KOVS10000", "", "", "", {}, 1000), 512)
        Dim whole() As Byte = IO.File.ReadAllBytes(nbhPath)
        IO.File.WriteAllBytes(nbhPath, whole.Take(whole.Length - 1).ToArray())
        Assert.Contains("cut short", Assert.Throws(Of IO.InvalidDataException)(Function() NBHRomClass.Read(nbhPath)).Message)

        ' A whole wrapper around an image that does not start with HTCIMAGE
        Dim image() As Byte = HeaderImage("KOVS10000", "", "", "", {})
        image(0) = AscW("X"c)
        WriteNbh(nbhPath, image)
        Assert.Contains("HTCIMAGE", Assert.Throws(Of IO.InvalidDataException)(Function() NBHRomClass.Read(nbhPath)).Message)
    End Sub

End Class
