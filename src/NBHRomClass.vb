''' <summary>
''' Reads what a signed NBH ROM file holds: its data chunk, and the image header that the joined
''' block data starts with (model ID, section types, CID, version and language).
''' </summary>
Friend Class NBHRomClass

    Private Const headerLength As Integer = 488

    Friend DeviceName As String = ""
    Friend CID As String = ""
    Friend Version As String = ""
    Friend LangID As String = ""
    ''' <summary>
    ''' The size, in bytes, that the image was cut into blocks of: the first block's data length.
    ''' </summary>
    Friend chunkDataDefault As Integer = 0
    Friend SectionTypes(31) As UInteger

    Friend ReadOnly Property SectionType(ByVal index As Integer) As UInteger
        Get
            Return SectionTypes(index)
        End Get
    End Property

    Friend ReadOnly Property SectionTypeText(ByVal index As Integer) As String
        Get
            Select Case SectionTypes(index)
                Case &H100 : Return "IPL"
                Case &H101 : Return "G3 IPL"
                Case &H102 : Return "G4 IPL"
                Case &H200 : Return "SPL"
                Case &H201 : Return "G3 SPL"
                Case &H202 : Return "G4 SPL"
                Case &H300, &H301 : Return "Radio (GSM)"
                Case &H400, &H401 : Return "OS"
                Case &H600 : Return "Main splash"
                Case &H601 : Return "Sub splash"
                Case &H700, &H900 : Return "Extended ROM"
                Case Else : Return "Unknown section"
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Walks the blocks up to the one whose flag is 2, keeping the data of those that hold the
    ''' image header. Throws InvalidDataException for a file that is not a whole NBH.
    ''' </summary>
    Friend Shared Function Read(ByVal fileName As String) As NBHRomClass
        Dim nbhFile As New NBHRomClass
        Dim header As New IO.MemoryStream
        Using reader As New IO.BinaryReader(IO.File.OpenRead(fileName))
            Dim fileLength As Long = reader.BaseStream.Length
            If Text.Encoding.ASCII.GetString(reader.ReadBytes(7)) <> "R000FF" & vbLf Then
                Throw New IO.InvalidDataException("Not an NBH file: " & IO.Path.GetFileName(fileName))
            End If
            ' Skip the signature of the whole file
            reader.BaseStream.Seek(16, IO.SeekOrigin.Current)

            Dim flag As Byte = 0
            Do While flag <> 2
                If fileLength - reader.BaseStream.Position < 9 Then Throw cutShort(fileName)
                Dim dataLength As UInteger = reader.ReadUInt32()
                Dim signLength As UInteger = reader.ReadUInt32()
                flag = reader.ReadByte()
                If fileLength - reader.BaseStream.Position < CLng(dataLength) + signLength Then Throw cutShort(fileName)
                If nbhFile.chunkDataDefault = 0 Then nbhFile.chunkDataDefault = dataLength
                If header.Length < headerLength Then
                    header.Write(reader.ReadBytes(dataLength), 0, dataLength)
                    reader.BaseStream.Seek(signLength, IO.SeekOrigin.Current)
                Else
                    reader.BaseStream.Seek(CLng(dataLength) + signLength, IO.SeekOrigin.Current)
                End If
            Loop
        End Using

        Dim image() As Byte = header.ToArray()
        If image.Length < headerLength OrElse headerText(image, 0, 8) <> "HTCIMAGE" Then
            Throw New IO.InvalidDataException("The ROM image in " & IO.Path.GetFileName(fileName) & " has no HTCIMAGE header")
        End If
        nbhFile.DeviceName = headerText(image, 8, 32)
        For i As Integer = 0 To 31
            nbhFile.SectionTypes(i) = BitConverter.ToUInt32(image, 40 + i * 4)
        Next
        nbhFile.CID = headerText(image, 424, 32)
        nbhFile.Version = headerText(image, 456, 16)
        nbhFile.LangID = headerText(image, 472, 16)
        Return nbhFile
    End Function

    Private Shared Function cutShort(ByVal fileName As String) As Exception
        Return New IO.InvalidDataException("The NBH file " & IO.Path.GetFileName(fileName) & " is cut short")
    End Function

    ''' <summary>
    ''' An ASCII text, padded with zero bytes: it ends at its first zero byte.
    ''' </summary>
    Private Shared Function headerText(ByVal image() As Byte, ByVal offset As Integer, ByVal length As Integer) As String
        Dim fieldText As String = Text.Encoding.ASCII.GetString(image, offset, length)
        Dim zeroAt As Integer = fieldText.IndexOf(ChrW(0))
        Return If(zeroAt < 0, fieldText, fieldText.Substring(0, zeroAt))
    End Function

End Class
