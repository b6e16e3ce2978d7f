' Helper functions for file I/O: reading a file's leading characters, moving image data between
' Image objects, byte arrays, memory streams and files, Base64 and plain-text reading and writing,
' line-by-line text replacement, and GZip compression. Every function catches its own exceptions,
' reports them through ErrorListMgnt.AddError or WriteTheLog with the InfoLabel prefix, and
' returns a fallback value instead of throwing. Most fallbacks are Nothing or False, but
' GetBytesFile returns spaces and CompressByte returns its input. Some functions build on others:
' ConvertImageFiletoMemoryStream chains ConvertImageFiletoBytes into ConvertBytesToMemoryStream,
' and GetBase64FileContent encodes what GetFileContent returns. CompressFile and UncompressFile
' share the GZip format, so files made by one can be restored by the other.
Option Strict Off
Option Explicit On

Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.IO.Compression
Imports System.Text

Public Module FileMgnt
    ''' <summary>
    ''' Workbook extension without the dot; cXlsxExt below prefixes the dot, giving ".xlsx".
    ''' </summary>
    Public Const cXlsx = "xlsx"
    Public Const cXlsxExt = "." & cXlsx

    'DEBUG INFO
    Dim InfoLabel As String = "FileMgnt"

    ''' <summary>
    ''' Reads the first nBytes characters of a file. BinaryReader decodes with its default UTF-8
    ''' encoding, so nBytes counts characters, and multibyte text can consume more bytes than that.
    ''' A file shorter than the request gives a shorter string: a 4-character file with nBytes 10
    ''' returns those 4 characters. A missing file, an empty file or a read error returns nBytes
    ''' spaces. displayError chooses between the error list and the plain log.
    ''' </summary>
    Public Function GetBytesFile(ByVal theFile As String, Optional ByVal nBytes As Integer = 10, Optional ByVal displayError As Boolean = True) As String
        GetBytesFile = vbNullString

        Dim brReader As BinaryReader = Nothing
        Dim returnedText As String = vbNullString
        Try
            If File.Exists(theFile) Then
                ' The StreamReader is only used to open the file; its BaseStream is handed to the
                ' BinaryReader, and closing the reader in Finally also closes that stream.
                brReader = New System.IO.BinaryReader(New System.IO.StreamReader(theFile).BaseStream)
                If brReader IsNot Nothing Then
                    returnedText = (brReader.ReadChars(nBytes))
                End If
            End If

        Catch ex As Exception
            '--------------------------------------------------
            If displayError Then
                ErrorListMgnt.AddError(InfoLabel & "- getting bytes operation failed: " & nBytes & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Else
                WriteTheLog(InfoLabel & "- getting bytes operation failed: " & nBytes & "|" & ex.Message, LogEventManagement.TypeOfLog.LogError, False, False)
            End If
            '--------------------------------------------------
        Finally
            If brReader IsNot Nothing Then brReader.Close()
            brReader = Nothing

            ' Return the read text, or spaces when nothing was read
            If (Len(returnedText)) > 0 Then
                GetBytesFile = returnedText
            Else
                GetBytesFile = StrDup(nBytes, " ")
            End If
        End Try
    End Function

    ''' <summary>
    ''' Saves the image in the requested format into a memory buffer and returns the encoded bytes.
    ''' A Nothing image or an encoder that cannot save the format ends in the Catch, and Nothing is
    ''' returned.
    ''' </summary>
    Public Function ConvertImageToByte(theImage As Image, theFormat As Imaging.ImageFormat) As Byte()
        ConvertImageToByte = Nothing

        Dim memStream As MemoryStream = Nothing
        Try
            memStream = New MemoryStream
            theImage.Save(memStream, theFormat)
            ' ToArray is taken before the stream is closed in Finally, copying exactly the bytes
            ' the encoder wrote.
            ConvertImageToByte = memStream.ToArray

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- drawing image to byte converting operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        Finally
            If memStream IsNot Nothing Then memStream.Close()
            If memStream IsNot Nothing Then memStream.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Wraps the byte array in a MemoryStream built over that array. Only Nothing is rejected, and
    ''' that is logged as a default entry rather than an error. A zero-length array yields an empty
    ''' stream.
    ''' </summary>
    Public Function ConvertBytesToMemoryStream(ImageData As Byte()) As System.IO.MemoryStream
        ConvertBytesToMemoryStream = Nothing

        Try
            If IsNothing(ImageData) Then
                WriteTheLog("Image binary data cannot be Null or Empty", LogEventManagement.TypeOfLog.LogDefault, False, False)
                Exit Function
            End If

            ConvertBytesToMemoryStream = New System.IO.MemoryStream(ImageData)

        Catch ex As Exception
            '--------------------------------------------------
            ErrorListMgnt.AddError(InfoLabel & "- byte to memory converting operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            '--------------------------------------------------
        End Try

    End Function


    ''' <summary>
    ''' Reads the image file into bytes, then wraps them in a stream. If the file cannot be read,
    ''' ConvertImageFiletoBytes logs an error and returns Nothing, and ConvertBytesToMemoryStream
    ''' then logs the Nothing input, so one failure leaves two log entries and returns Nothing.
    ''' </summary>
    Public Function ConvertImageFiletoMemoryStream(ImageFilePath As String) As System.IO.MemoryStream
        ConvertImageFiletoMemoryStream = Nothing

        Try
            If String.IsNullOrEmpty(ImageFilePath) Then
                WriteTheLog("Image file name cannot be Null or Empty", LogEventManagement.TypeOfLog.LogDefault, False, False)
                Exit Function
            End If

            ConvertImageFiletoMemoryStream = ConvertBytesToMemoryStream(ConvertImageFiletoBytes(ImageFilePath))

        Catch ex As Exception
            '--------------------------------------------------
            ErrorListMgnt.AddError(InfoLabel & "- image to memory converting operation failed: " & ex.Message & "|" & ImageFilePath, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            '--------------------------------------------------
        End Try

    End Function

    ''' <summary>
    ''' Writes the bytes to the given path and returns True only once they were written and flushed.
    ''' FileMode.Create makes a new file or truncates an existing one, so prior content is lost even
    ''' if the write later fails.
    ''' </summary>
    Public Function ConvertBytesToImageFile(ByVal ImageData As Byte(),
                                            ByVal ImageFilePath As String) As Boolean

        '--------------------------------------------------
        ConvertBytesToImageFile = False

        Dim oFileStream As System.IO.FileStream = Nothing
        Dim oBinaryWriter As System.IO.BinaryWriter = Nothing
        Try
            If IsNothing(ImageData) Then
                WriteTheLog("Image binary data cannot be Null or Empty", LogEventManagement.TypeOfLog.LogDefault, False, False)
                Exit Function
            End If

            oFileStream = New System.IO.FileStream(ImageFilePath,
                                                   System.IO.FileMode.Create,
                                                   System.IO.FileAccess.Write)
            oBinaryWriter = New System.IO.BinaryWriter(oFileStream)
            oBinaryWriter.Write(ImageData)
            oBinaryWriter.Flush()
            ConvertBytesToImageFile = True

        Catch ex As Exception
            '--------------------------------------------------
            ErrorListMgnt.AddError(InfoLabel & "- byte to image converting operation failed: " & ex.Message & "|" & ImageFilePath, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            '--------------------------------------------------
        Finally
            ' The writer is closed first, which flushes it and closes the FileStream under it; the
            ' stream block still closes the file when the writer was never created.
            If oBinaryWriter IsNot Nothing Then
                oBinaryWriter.Close()
                oBinaryWriter.Dispose()
                oBinaryWriter = Nothing
            End If
            If oFileStream IsNot Nothing Then
                oFileStream.Close()
                oFileStream.Dispose()
                oFileStream = Nothing
            End If
        End Try

    End Function


    ''' <summary>
    ''' Convert Image file to byte array
    ''' </summary>
    ''' <param name="ImageFilePath">The path and name of image to be converted</param>
    Public Function ConvertImageFiletoBytes(ByVal ImageFilePath As String) As Byte()

        '--------------------------------------------------
        ConvertImageFiletoBytes = Nothing

        Dim lFileSize As Long = Nothing
        Dim oFileStream As System.IO.FileStream = Nothing
        Dim oBinaryReader As System.IO.BinaryReader = Nothing
        Try

            If String.IsNullOrEmpty(ImageFilePath) Then
                WriteTheLog("Image file name cannot be Null or Empty", LogEventManagement.TypeOfLog.LogDefault, False, False)
                Exit Function
            End If

            Dim oFileInfo As New System.IO.FileInfo(ImageFilePath)
            ' FileInfo.Length throws FileNotFoundException for a missing file; the Catch turns
            ' that into an error entry and a Nothing result.
            lFileSize = oFileInfo.Length   'Get size of file in bytes.

            oFileStream = New System.IO.FileStream(ImageFilePath,
                                                   System.IO.FileMode.Open,
                                                   System.IO.FileAccess.Read)

            oBinaryReader = New System.IO.BinaryReader(oFileStream)

            ' Convert.ToInt32 throws OverflowException for files larger than Int32.MaxValue bytes,
            ' which also ends in the Catch. ReadBytes returns fewer bytes if the file shrank after
            ' its size was taken.
            ConvertImageFiletoBytes = oBinaryReader.ReadBytes(Convert.ToInt32(lFileSize))

        Catch ex As Exception
            '--------------------------------------------------
            ErrorListMgnt.AddError(InfoLabel & "- image to byte converting operation failed: " & ex.Message & "|" & ImageFilePath, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            '--------------------------------------------------
        Finally
            lFileSize = Nothing

            If oFileStream IsNot Nothing Then
                oFileStream.Close()
                oFileStream.Dispose()
            End If

            If oBinaryReader IsNot Nothing Then
                oBinaryReader.Close()
            End If

        End Try

    End Function


    ''' <summary>
    ''' Erase the file and write the base64 data into the file
    ''' </summary>
    ''' <param name="theData">the base64 data</param>
    ''' <param name="outputFileName">the file to write the data into</param>
    Public Function WriteBase64ToFile(theData As String, outputFileName As String) As Boolean
        WriteBase64ToFile = False

        Dim sWriter As StreamWriter = Nothing
        Try
            If Len(theData) > 0 Then
                If File.Exists(outputFileName) Then
                    FileIO.FileSystem.DeleteFile(outputFileName)
                End If

                '-------------------------------------------
                sWriter = New StreamWriter(outputFileName, False, System.Text.Encoding.ASCII)
                sWriter.Write(theData)
                '-------------------------------------------
                WriteBase64ToFile = True
            End If

        Catch ex As Exception
            '--------------------------------------------------
            ErrorListMgnt.AddError(InfoLabel & "- Base64 writing operation failed: " & ex.Message & "|" & outputFileName, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            '--------------------------------------------------
        Finally
            ' Close flushes the buffered text to disk; until then the file may be empty even
            ' though the result is already True.
            If sWriter IsNot Nothing Then sWriter.Close()
        End Try

    End Function


    ''' <summary>
    ''' Get the file and transform its content into a Base 64 value
    ''' </summary>
    ''' <param name="inputFileName">the file whose content is turned into base64 data</param>
    Public Function GetBase64FileContent(inputFileName As String) As String
        GetBase64FileContent = Nothing

        Try
            Dim contentData As Byte() = GetFileContent(inputFileName)

            If contentData IsNot Nothing Then
                GetBase64FileContent = Convert.ToBase64String(contentData, 0, contentData.Length)
            End If

        Catch ex As Exception
            '--------------------------------------------------
            ErrorListMgnt.AddError(InfoLabel & "- Base64 decoding operation failed: " & ex.Message & "|" & inputFileName, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            '--------------------------------------------------
        End Try

    End Function


    ''' <summary>
    ''' Get the file and get its content in a binary format
    ''' </summary>
    ''' <param name="theFile">the file to read</param>
    Public Function GetFileContent(theFile As String) As Byte()
        GetFileContent = Nothing

        Try
            If Len(theFile) > 0 Then
                If File.Exists(theFile) Then
                    Using Fs As FileStream = New FileStream(theFile, FileMode.Open, FileAccess.Read)
                    ' VB array bounds are upper indexes, hence the -1: a 5-byte file gives New
                    ' Byte(4), indexes 0 to 4. An empty file gives a zero-length array. CInt fails
                    ' above Int32.MaxValue, and the Catch returns Nothing.
                    Dim buffer As Byte() = New Byte(CInt(Fs.Length) - 1) {}
                    Fs.Read(buffer, 0, Fs.Length)
                    Fs.Close()
                    GetFileContent = buffer
                    End Using
                End If
            End If
        Catch ex As Exception
            '--------------------------------------------------
            ErrorListMgnt.AddError(InfoLabel & "- unable to get the file content: " & ex.Message & "|" & theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            '--------------------------------------------------
        End Try

    End Function

    ''//////////////////////////////////////////////////////////////////////////////////////////
    Public Function GetTextFileContent(theFile As String) As String
        GetTextFileContent = Nothing

        Try
            If Len(theFile) > 0 Then
                If File.Exists(theFile) Then
                    Using reader As New StreamReader(theFile)
                        GetTextFileContent = reader.ReadToEnd
                    End Using
                End If
            End If
        Catch ex As Exception
            '--------------------------------------------------
            ErrorListMgnt.AddError(InfoLabel & "- unable to get the text file content: " & ex.Message & "|" & theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            '--------------------------------------------------
        End Try

    End Function

    ''' <summary>
    ''' Replaces the file with theContent followed by a line break. Returns True on success;
    ''' assigning Nothing to the Boolean result makes it False. Empty content or an empty path
    ''' returns False and leaves any existing file untouched.
    ''' </summary>
    Public Function PutTextToFile(theContent As String, theFile As String) As Boolean
        PutTextToFile = Nothing

        Dim fStream As FileStream = Nothing
        Dim sWriter As StreamWriter = Nothing

        Try
            If Len(theContent) <= 0 Or Len(theFile) <= 0 Then Exit Function

            If File.Exists(theFile) Then
                File.Delete(theFile)
            End If

            fStream = New FileStream(theFile, FileMode.Create)
            ' Encoding.UTF8 makes the writer emit a UTF-8 byte-order mark at the start of the
            ' file.
            sWriter = New StreamWriter(fStream, Encoding.UTF8)
            sWriter.WriteLine(theContent)
            fStream.Flush()
            PutTextToFile = True
        Catch ex As Exception
            '--------------------------------------------------
            ErrorListMgnt.AddError(InfoLabel & "- unable to put the text in file: " & ex.Message & "|" & theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            '--------------------------------------------------
        Finally
            ' Closing the writer pushes its buffered text into fStream and closes it, so this is
            ' where the content is committed to disk.
            If sWriter IsNot Nothing Then sWriter.Close()
            If sWriter IsNot Nothing Then sWriter.Dispose()
            If fStream IsNot Nothing Then fStream.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Rewrites theFile with every occurrence of oldText replaced by newText, line by line. Nothing
    ''' is changed and False is returned unless FileSystemLib.BackupFile reports success. The
    ''' rewritten file is UTF-8, the StreamWriter default, and its last line always ends with a line
    ''' break.
    ''' </summary>
    Public Function ReplaceInFile(theFile As String, oldText As String, newText As String) As Boolean
        ReplaceInFile = False

        Try
            If FileSystemLib.BackupFile(theFile, "sav", True, False, Nothing, Nothing) Then
                Dim tmpFile As String = FileSystemLib.GetTempFile(".tmp", IO.Path.GetFileNameWithoutExtension(theFile))
                Using sReader As StreamReader = New StreamReader(theFile)
                    Using sWriter As StreamWriter = New StreamWriter(tmpFile)
                        'read from the old file and write to the temp file
                        While sReader.Peek >= 0
                            sWriter.WriteLine(Replace(sReader.ReadLine, oldText, newText))
                        End While
                    End Using
                End Using

                ' Both Using blocks have closed the reader and writer by now. This is required
                ' because the copy overwrites the file the reader had open.
                FileIO.FileSystem.CopyFile(tmpFile, theFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.UICancelOption.DoNothing)
                FileIO.FileSystem.DeleteFile(tmpFile)

                ReplaceInFile = True
            End If
        Catch ex As Exception
            '--------------------------------------------------
            ErrorListMgnt.AddError(InfoLabel & "- unable to replace file content: " & ex.Message & "|" & theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            '--------------------------------------------------
        End Try

    End Function

    ''' <summary>
    ''' Same rewrite as the other overload, but each collection item holds a pair "old" &amp;
    ''' theSeparator &amp; "new". With the default separator, "foo]|[bar" replaces foo with bar. An
    ''' item without the separator makes index 1 fail, and the Catch returns False.
    ''' </summary>
    Public Function ReplaceInFile(theFile As String, valueList As Collection, Optional ByVal theSeparator As String = "]|[") As Boolean
        ReplaceInFile = False

        Try
            If FileSystemLib.BackupFile(theFile, "sav", True, False, Nothing, Nothing) Then
                Dim tmpFile As String = FileSystemLib.GetTempFile(".tmp", IO.Path.GetFileNameWithoutExtension(theFile))
                Using sReader As StreamReader = New StreamReader(theFile)
                    Using sWriter As StreamWriter = New StreamWriter(tmpFile)
                        'read from the old file and write to the temp file
                        While sReader.Peek >= 0
                            Dim theLine As String = sReader.ReadLine
                            ' Pairs are applied in collection order to the already-replaced line,
                            ' so later pairs see earlier results: "a]|[b" then "b]|[c" turns "a"
                            ' into "c".
                            For Each text As String In valueList
                                Dim oldText As String = Split(text, theSeparator)(0)
                                Dim newText As String = Split(text, theSeparator)(1)
                                theLine = Replace(theLine, oldText, newText)
                            Next
                            sWriter.WriteLine(theLine)
                        End While
                    End Using
                End Using

                ' The temp file replaces the original only after both streams are closed; the
                ' backup made above stays as the saved copy.
                FileIO.FileSystem.CopyFile(tmpFile, theFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.UICancelOption.DoNothing)
                FileIO.FileSystem.DeleteFile(tmpFile)

                ReplaceInFile = True
            End If
        Catch ex As Exception
            '--------------------------------------------------
            ErrorListMgnt.AddError(InfoLabel & "- unable to replace file content: " & ex.Message & "|" & theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            '--------------------------------------------------
        End Try

    End Function


    ''//////////////////////////////////////////////////////////////////////////////////////////
    ''' <summary>
    ''' Zip a byte array 
    ''' </summary>
    ''' <param name="source">The byte array to compress</param>
    Public Function CompressByte(source As Byte()) As Byte()
        Try
            'Zip the bytes
            Dim memStream As MemoryStream = New MemoryStream
            ' leaveOpen True keeps memStream usable after CompStream is closed.
            Dim CompStream As GZipStream = New GZipStream(memStream, CompressionMode.Compress, True)

            CompStream.Write(source, 0, source.Length)
            ' Closing the GZipStream writes the final compressed block and trailer, so ToArray
            ' must come after it or the result would be incomplete.
            CompStream.Close()
            CompressByte = memStream.ToArray

        Catch ex As Exception
            '--------------------------------------------------
            ErrorListMgnt.AddError(InfoLabel & "- unable to compress byte source|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            CompressByte = source
            '--------------------------------------------------
        End Try

    End Function

    ''' <summary>
    ''' Zip a file
    ''' </summary>
    ''' <param name="sourceFile">The file to compress</param>
    ''' <param name="compressedFile">the compressed file</param>
    Public Function CompressFile(sourceFile As String, compressedFile As String) As Boolean
        CompressFile = False

        Try
            'Open the stream and read uncompressed data
            Dim inputStream As FileStream = New FileStream(sourceFile, FileMode.Open, FileAccess.Read)
            Dim buffer As Byte()
            Try
                ' The source stream is closed in the inner Finally before the output is created,
                ' so compressing a file onto its own path opens it only once at a time.
                buffer = New Byte(inputStream.Length - 1) {}
                inputStream.Read(buffer, 0, inputStream.Length)
            Finally
                inputStream.Close()
            End Try

            'Create the compressed file
            inputStream = New FileStream(compressedFile, FileMode.Create)
            ' leaveOpen False means closing zipStream also closes the output FileStream and
            ' completes the GZip trailer.
            Dim zipStream As GZipStream = New GZipStream(inputStream, CompressionMode.Compress, False)
            zipStream.Write(buffer, 0, buffer.Length)
            zipStream.Close()
            CompressFile = True

        Catch ex As Exception
            '--------------------------------------------------
            ErrorListMgnt.AddError(InfoLabel & "- unable to compress the file: " & ex.Message & "|" & sourceFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            '--------------------------------------------------
        End Try

    End Function

    ''' <summary>
    ''' Uncompress a compressed file   
    ''' </summary>
    ''' <param name="sourceFile">The file to uncompress</param>
    ''' <param name="uncompressedFile">The resulting file from the uncompression</param>
    Public Function UncompressFile(sourceFile As String, uncompressedFile As String) As Boolean
        UncompressFile = False

        Try
            Dim inputStream As FileStream = New FileStream(sourceFile, FileMode.Open, FileAccess.Read)
            Using zipStream As GZipStream = New GZipStream(inputStream, CompressionMode.Decompress)

            'Get the real lenght
            Dim lenghtBytes As Byte() = New Byte(3) {}
            ' A GZip file ends with the uncompressed size modulo 2^32 in its last four bytes,
            ' little-endian. Position is reset to 0 afterwards so the GZipStream starts decoding
            ' from the header.
            inputStream.Position = CInt(inputStream.Length - 4)
            inputStream.Read(lenghtBytes, 0, 4)
            inputStream.Position = 0

            'Decompress the file
            Dim fileLenght As Integer = BitConverter.ToInt32(lenghtBytes, 0)
            ' The VB upper bound gives fileLenght + 101 bytes. That slack keeps each 100-byte read
            ' in range: for 250 bytes of data the buffer holds 351, and the last call Read(buffer,
            ' 250, 100) ends at 350.
            Dim buffer As Byte() = New Byte(fileLenght + 100) {}
            Dim pos As Integer = 0

            While True
                Dim result As Integer = zipStream.Read(buffer, pos, 100)

                ' Read returns 0 only at the end of the compressed data; until then pos advances
                ' by the bytes actually decoded.
                If result = 0 Then
                    Exit While
                End If

                pos += result
            End While

            'Create the uncompressed file
            inputStream = New FileStream(uncompressedFile, FileMode.Create)
            ' Only the size from the trailer is written, so the slack bytes of the buffer never
            ' reach the file.
            inputStream.Write(buffer, 0, fileLenght)
            inputStream.Flush()
            inputStream.Close()
            zipStream.Close()
            End Using

            UncompressFile = True
        Catch ex As Exception
            '--------------------------------------------------
            ErrorListMgnt.AddError(InfoLabel & "- unable to uncompress the file: " & ex.Message & "|" & sourceFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            '--------------------------------------------------
        End Try

    End Function

End Module
