Imports System.IO
Imports LibraryGlobal.ErrorListMgnt
Imports LibraryGlobal.LogEventManagement

''' <summary>
''' Shared file and folder helpers. Each function catches its own exceptions, records them with
''' AddError and returns a neutral value instead of throwing.
''' </summary>
Public Module FileSystemLib
    ' ME & Debug Information
    Const InfoLabel As String = "FS"

    'text file extension
    Public Const cEXT_SAV As String = "sav"
    Public Const cEXT_BAK As String = "bak"

    ''' <summary>
    ''' These constants carry no dot, while the *Ext variants below include it. Pick the form that
    ''' matches how the caller joins names.
    ''' </summary>
    Public Const cPdf As String = "pdf"
    Public Const cPdfExt As String = ".pdf"
    Public Const cTxt As String = "txt"
    Public Const cTxtExt As String = ".txt"

    ''' <summary>
    ''' Fills only as many slots as theResult has (up to 3) with local times formatted by the
    ''' current culture. A missing file leaves the array untouched.
    ''' </summary>
    Public Function GetFileDates(ByRef theResult As String(), theFileName As String) As Boolean
        'get file dates
        '=============
        'theResult => array of string that will contain the creation date, last write date and last access date
        'theFIleName => the file name

        'date values are return with the following format (for Italy):
        'dd/mm/yyyy hh:mm:ss TZ    Ex.26/11/2014 17:43:18 UTC +01.00

        Dim myReturn As Boolean = False
        Try
            If File.Exists(theFileName) Then
                'getting file creation date
                If theResult.Length >= 1 Then
                    theResult(0) = File.GetCreationTime(theFileName).ToString
                End If
                'getting file last writing date
                If theResult.Length >= 2 Then
                    theResult(1) = File.GetLastWriteTime(theFileName).ToString
                End If
                'getting file last access date
                If theResult.Length >= 3 Then
                    theResult(2) = File.GetLastAccessTime(theFileName).ToString
                End If
                myReturn = True

            End If
        Catch ex As Exception
            'Return failure
            AddError("FS- getting file dates operation failed: " & ex.Message & "|" & theFileName, False, False, True, True, TypeOfLog.LogError)
        End Try
        Return myReturn
    End Function

    ''' <summary>
    ''' Same slot rule as the string version, with the values kept as local DateTime.
    ''' </summary>
    Public Function GetFileDates(ByRef theResult As DateTime(), theFileName As String) As Boolean
        'get file dates
        '=============
        'theResult => array of dates that will contain the creation date, last write date and last access date
        'theFIleName => the file name

        Dim myReturn As Boolean = False
        Try
            If File.Exists(theFileName) Then
                'getting file creation date
                If theResult.Length >= 1 Then
                    theResult(0) = File.GetCreationTime(theFileName)
                End If
                'getting file last writing date
                If theResult.Length >= 2 Then
                    theResult(1) = File.GetLastWriteTime(theFileName)
                End If
                'getting file last access date
                If theResult.Length >= 3 Then
                    theResult(2) = File.GetLastAccessTime(theFileName)
                End If
                myReturn = True
            End If
        Catch ex As Exception
            'Return failure
            AddError("FS- getting file date values operation failed: " & ex.Message & "|" & theFileName, False, False, True, True, TypeOfLog.LogError)
        End Try
        Return myReturn
    End Function

    ''' <summary>
    ''' Returns -1 for a missing file or on error, so an empty file (0) can be told apart.
    ''' </summary>
    Public Function GetFileSize(theFileName As String) As Long
        'get file size
        '=============
        'theFIleName => the file name
        Dim myReturn As Long = -1
        Try
            If File.Exists(theFileName) Then
                'get the file info
                Dim theFileInfo As New FileInfo(theFileName)
                'get the file size
                myReturn = theFileInfo.Length
            End If
        Catch ex As Exception
            'Return failure
            AddError("FS- getting file size operation failed: " & ex.Message & "|" & theFileName, False, False, True, True, TypeOfLog.LogError)
        End Try
        Return myReturn
    End Function

    Public Function CreateNewFile(theFileName As String) As Boolean
        'create a new file
        '=================
        'theFileName = name of file path directory to create

        'preset as error
        Dim myReturn As Boolean = False

        Try
            'getting the new file stream
            Dim fStream As FileStream = GetNewFile(theFileName)
            'dispose the file stream
            If fStream IsNot Nothing Then
                fStream.Close()
                'set file stream recorded
                myReturn = True
            End If
            'clear the object
            fStream = Nothing

        Catch ex As Exception
            'Return failure
            AddError("FS- creating new file operation failed: " & ex.Message & "|" & theFileName, False, False, True, True, TypeOfLog.LogError)

        End Try

        'return the success or failure
        Return myReturn

    End Function

    ''' <summary>
    ''' The caller owns the returned stream and must close it. Nothing is returned for an empty name
    ''' or on failure. A Nothing name throws inside the Try and is logged.
    ''' </summary>
    Public Function GetNewFile(theFileName As String) As FileStream
        'get a new file
        '==============
        'theFileName = name of file path directory to create

        'preset as error
        Dim myReturn As FileStream = Nothing

        Try
            If theFileName.Length > 0 Then
                'create the file
                myReturn = File.Create(theFileName)

            End If
        Catch ex As Exception
            'Return failure
            AddError("FS- creating new file stream operation failed: " & ex.Message & "|" & theFileName, False, False, True, True, TypeOfLog.LogError)

        End Try
        Return myReturn
    End Function

    ''' <summary>
    ''' Builds a name only and creates no file. The name is the temp folder, then theFileName or a
    ''' GetPseudonyme(3, False) value, then the current millisecond (0-999), then theExt, which must
    ''' include its dot. Example: "C:\Temp\" &amp; "rep" &amp; 42 &amp; ".tmp".
    ''' </summary>
    Public Function GetTempFile(Optional theExt As String = ".tmp", Optional theFileName As String = Nothing) As String
        'determine the system temporary path
        '==========================================================================
        'theExt => file extension
        'theFilename => name of the file
        'Return the files

        'preset as failure
        Dim myReturn As String = Nothing
        Try
            ' Stops once a name has been built from a folder that exists, or when none exists.
            While Len(myReturn) <= 0
                'retrieve the Environment Variables
                Dim theEnvVar As IDictionary = Environment.GetEnvironmentVariables

                'check temp 
                If theEnvVar.Contains("TMP") Then
                    If IO.Directory.Exists(theEnvVar.Item("TMP").ToString) Then
                        myReturn = CheckPath(theEnvVar.Item("TMP").ToString, False) &
                                   If(Len(theFileName) > 0, theFileName, CryptMgnt.GetPseudonyme(3, False)) & DateTime.Now.Millisecond & theExt
                    End If
                End If
                If Len(myReturn) <= 0 AndAlso theEnvVar.Contains("TEMP") Then
                    If IO.Directory.Exists(theEnvVar.Item("TEMP").ToString) Then
                        myReturn = CheckPath(theEnvVar.Item("TEMP").ToString, False) &
                                   If(Len(theFileName) > 0, theFileName, CryptMgnt.GetPseudonyme(3, False)) & DateTime.Now.Millisecond & theExt
                    End If
                End If
                'no usable temporary folder
                If Len(myReturn) <= 0 Then Exit While
            End While
        Catch ex As Exception
            AddError("FS- getting temporary file operation failed. " & theFileName & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
        Return myReturn
    End Function

    Public Function RenameFileExtension(theFile As String, Optional theExt As String = "old") As Boolean
        'change the file extension to the value of theExt
        'theFile => myFile to handle with
        'theExt => extension correct value

        'Preset failure
        Dim myReturn As Boolean = False
        Try
            If File.Exists(theFile) Then
                'get the folder path
                Dim myFolderPath As String = CheckPath(Path.GetDirectoryName(theFile), False, Path.DirectorySeparatorChar)
                'get the new file name
                Dim myFileName As String = Path.GetFileNameWithoutExtension(theFile) & "." & theExt.Replace(".", "")
                'check existent file
                If File.Exists(myFolderPath & myFileName) Then
                    My.Computer.FileSystem.DeleteFile(myFolderPath & myFileName)
                End If
                WriteTheLog("Renaming file extension: " & myFileName, InfoLabel, False, False, EventLogEntryType.Information, False)
                'rename the file
                My.Computer.FileSystem.RenameFile(theFile, myFileName)
                'check result
                myReturn = True
            End If

        Catch ex As Exception
            AddError("FS- renaming file extension operation failed: " & ex.Message & "|" & theFile & "\" & theExt, False, False, True, True, TypeOfLog.LogError)

        End Try
        Return myReturn
    End Function

    Public Function RenameFile(thePreviousFile As String, theNewFile As String) As Boolean
        'change the file name of thePreviousFile in theNewFile
        'thePreviousFile => myFile to handle with
        'theNewFile => new file name

        'Preset failure
        Dim myReturn As Boolean = False
        Try
            If File.Exists(thePreviousFile) Then
                'get the folder path
                Dim myFolderPath As String = CheckPath(Path.GetDirectoryName(thePreviousFile), False, Path.DirectorySeparatorChar)
                'get the new file name
                Dim myFileName As String = Path.GetFileName(theNewFile)
                'check existent file
                If File.Exists(myFolderPath & myFileName) Then
                    My.Computer.FileSystem.DeleteFile(myFolderPath & myFileName)
                End If
                WriteTheLog("Renaming file to: " & myFileName, InfoLabel, False, False, EventLogEntryType.Information, False)
                'rename the file
                My.Computer.FileSystem.RenameFile(thePreviousFile, myFileName)
                'check result
                myReturn = True
            End If

        Catch ex As Exception
            AddError("FS- renaming file operation failed: " & ex.Message & "|" & thePreviousFile, False, False, True, True, TypeOfLog.LogError)

        End Try
        Return myReturn
    End Function

    ''' <summary>
    ''' Returns True only when the destination exists after the copy. An empty or missing source, or
    ''' a source equal to the destination, returns False without copying.
    ''' </summary>
    Public Function CopyTheFile(theSource As String, theDestination As String, Optional bckDestination As Boolean = True, Optional keepBckExtension As Boolean = True,
                                Optional bckExt As String = cEXT_SAV) As Boolean
        'copy the file and eventually backup the destination file to bckExt extension
        Dim myReturn As Boolean = False
        Try
            ' Len treats Nothing as 0, so a Nothing path takes this early exit and no exception is
            ' raised.
            If Len(theSource) <= 0 Or Len(theDestination) <= 0 Then Exit Try
            'copy operation only if the file source is different from the file destination
            If UCase(theSource) = UCase(theDestination) Then Exit Try

            If Not File.Exists(theSource) Then
                WriteTheLog("Unable to copy source file, it does not exist: " & theSource, InfoLabel, False, False, EventLogEntryType.Information, False)
                Exit Try
            End If

            'remove the existing destination file, eventually backing it up first
            If File.Exists(theDestination) Then
                If bckDestination Then
                    ' A failed backup is only logged. The destination is still deleted and
                    ' overwritten below.
                    If Not BackupFile(theDestination, bckExt, keepBckExtension) Then
                        AddError("FS- unable to back up the file before copy.|" & theDestination, False, False, True, True, TypeOfLog.LogError)
                    End If
                End If
                My.Computer.FileSystem.DeleteFile(theDestination)
            End If

            'copy the file and overwrite
            My.Computer.FileSystem.CopyFile(theSource, theDestination, True)

            If File.Exists(theDestination) Then
                WriteTheLog("Successful file copy to: " & theDestination, InfoLabel, False, False, EventLogEntryType.Information, False)
                myReturn = True
            End If

        Catch ex As Exception
            AddError("FS- copying file operation failed: " & ex.Message & "|" & theSource, False, False, True, True, TypeOfLog.LogError)

        End Try
        Return myReturn
    End Function

    ''' <summary>
    ''' Destination name example for "report.txt" with theExt "bak": keepExtension True gives
    ''' "report_bak.txt", False gives "report.bak". Each copy is stored as "&lt;n&gt;_&lt;name&gt;",
    ''' and n = 1 is the newest.
    ''' </summary>
    Public Function RotaBackupFile(theFile As String, rotaNumber As Integer,
                                   Optional dirDestination As String = Nothing, Optional theExt As String = cEXT_BAK,
                                   Optional keepExtension As Boolean = True, Optional addDate As Boolean = False,
                                   Optional addSuffix As String = "") As Boolean
        'Rotate & Backup the file
        'theFile => file path
        'rotaNumber => number of rotated files (es. 5)
        'dirDestination = path directory destination
        'theExt => backup file type extension
        'keepExtension => return extension withour inserting the old one before (Ex: myfile.bak.sav) if False it only adds the sav extension at the end of the file; (Ex: myfile.sav)
        'addDate => if True appends the date to the file
        'addSuffix => file suffix ex "_unzipped"

        Dim myReturn As Boolean = False
        Try
            If File.Exists(theFile) Then

                'define the destination folder
                Dim theDir As String = CheckPath(dirDestination)
                ' An empty dirDestination puts the copies beside the original file.
                If Len(dirDestination) <= 0 Then theDir = CheckPath(Path.GetDirectoryName(theFile), False, Path.DirectorySeparatorChar)

                'checking or creating the path directory
                If Not CreatePath(theDir) Then
                    AddError("Unable to backup the file to destination path: " & theDir, False, False, True, True, TypeOfLog.LogError)
                    Exit Try
                End If

                'define the file destination
                Dim theDest As String = Path.GetFileNameWithoutExtension(theFile) &
                                         If(keepExtension, "_" & theExt.Replace(".", ""), "") &
                                         If(addDate, "_" & ReplaceExtraChar(Now.ToShortDateString, "_"), "") &
                                         If(Len(addSuffix) > 0, "_" & addSuffix, "") &
                                         If(keepExtension, Path.GetExtension(theFile), ("." & theExt.Replace(".", "")))
                'rotate the files
                If rotaNumber > 1 Then
                    ' This walks downward so each copy is moved up before its slot is overwritten.
                    ' With rotaNumber 3 it deletes 3_ and copies 2_ to 3_, deletes 2_ and copies
                    ' 1_ to 2_, then deletes 1_ and copies 0_ to 1_ if a 0_ exists.
                    For i = rotaNumber To 1 Step -1
                        'remove the old file
                        Dim theOldFile As String = theDir & i.ToString & "_" & theDest
                        ' CopyFile without the overwrite flag throws if the target exists, so the
                        ' slot must be emptied before the copy below.
                        If File.Exists(theOldFile) Then
                            My.Computer.FileSystem.DeleteFile(theOldFile)
                        End If
                        If File.Exists(theDir & (i - 1).ToString & "_" & theDest) Then
                            'copy the preciding backup file to the next one
                            My.Computer.FileSystem.CopyFile(theDir & (i - 1).ToString & "_" & theDest, theOldFile)
                            WriteTheLog("Rotate backup file to: " & theOldFile, InfoLabel, False, False, EventLogEntryType.Information, False)
                        End If
                    Next
                Else
                    'remove the old file
                    If File.Exists(theDir & "1_" & theDest) Then
                        ' With rotaNumber 1 or less only one copy is kept, and slot 1 is cleared
                        ' so the next copy can be written.
                        My.Computer.FileSystem.DeleteFile(theDir & "1_" & theDest)
                    End If
                End If
                'save the newest backup with index 1
                My.Computer.FileSystem.CopyFile(theFile, theDir & "1_" & theDest)
                WriteTheLog("Rotate backup file to: 1_" & theDest, InfoLabel, False, False, EventLogEntryType.Information, False)

                'Return success
                myReturn = True
            End If


        Catch ex As Exception
            AddError("FS- backuping rotation file operation failed: " & ex.Message & "|" & theFile, False, False, True, True, TypeOfLog.LogError)

        End Try
        Return myReturn

    End Function

    ''' <summary>
    ''' Same naming rule as RotaBackupFile, except that addSuffix is appended without an underscore.
    ''' For "data.xml" with "sav", keepExtension True gives "data_sav.xml". With addDate the current
    ''' culture's short date is appended after passing through ReplaceExtraChar.
    ''' </summary>
    Public Function BackupFile(theFile As String, Optional theExt As String = cEXT_SAV, Optional keepExtension As Boolean = True,
                               Optional addDate As Boolean = False, Optional dirDestination As String = Nothing,
                               Optional addSuffix As String = Nothing) As Boolean
        'Make a backup of theFile from its extension to theExt
        'theFile => file path
        'theExt => backup file type extension
        'keepExtension => return extension withour inserting the old one before (Ex: myfile.bak.sav) if False it only adds the sav extension at the end of the file; (Ex: myfile.sav)
        'addDate => if True appends the date to the file
        'dirDestination => destination directory
        'addSuffix => fils suffix to be added (Es. "_Unzipped")
        '===========================================================================================

        Dim myReturn As Boolean = False
        Try
            If File.Exists(theFile) Then

                'define the destination file
                Dim myDestinationFile As String = Path.GetFileNameWithoutExtension(theFile) &
                          If(keepExtension, "_" & theExt.Replace(".", ""), "") &
                          If(addDate, "_" & ReplaceExtraChar(Now.ToShortDateString, "_"), "") &
                          addSuffix &
                          If(keepExtension, Path.GetExtension(theFile), ("." & theExt.Replace(".", "")))

                'define the destination folder
                Dim theDir As String = CheckPath(dirDestination)
                ' An empty dirDestination uses the source file's own folder.
                If Len(dirDestination) <= 0 Then theDir = CheckPath(Path.GetDirectoryName(theFile), False, Path.DirectorySeparatorChar)

                'default destination folder using Backup sub directory
                If Directory.Exists(theDir & "Backup") Then theDir = CheckPath(theDir & "Backup")

                'concat the destination file name with its path
                myDestinationFile = theDir & myDestinationFile

                'checking for existent file
                If File.Exists(myDestinationFile) Then
                    'Deleting the existent file
                    My.Computer.FileSystem.DeleteFile(myDestinationFile)
                End If

                'begin to backup the file
                My.Computer.FileSystem.CopyFile(theFile, myDestinationFile)
                WriteTheLog("Backup file to: " & myDestinationFile, InfoLabel, False, False, EventLogEntryType.Information, False)

                'Return success
                myReturn = True
            End If

        Catch ex As Exception
            AddError("FS- backuping file operation failed: " & ex.Message & "|" & theFile, False, False, True, True, TypeOfLog.LogError)

        End Try
        Return myReturn
    End Function

    ''' <summary>
    ''' Returns files and subfolders together, or Nothing on failure. theFilter is used as a
    ''' file-system search pattern with * and ? wildcards.
    ''' </summary>
    Public Function GetDirectoryFiles(thePath As String, Optional theFilter As String = "*.*") As String()
        'Retrieve all data files from the path
        'It must be one single regular expression
        'Begin check
        Dim myReturn As String() = Nothing
        Try
            myReturn = Directory.GetFileSystemEntries(thePath, theFilter)
        Catch ex As ArgumentNullException
            AddError("FS- unable to list user data file: Path is a Null Reference: " & thePath & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        Catch ex As Security.SecurityException
            AddError("FS- unable to list user data file: the caller does not have the required permission: " & thePath & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        Catch ex As UnauthorizedAccessException
            AddError("FS- unable to list user data file: Unauthorized Directory Access: " & thePath & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        Catch ex As ArgumentException
            AddError("FS- unable to list user data file: Path is an empty string, contains only white spaces, or contains invalid characters: " & thePath & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        Catch ex As PathTooLongException
            AddError("FS- unable to list user data file: Directory Path Too Long: " & thePath & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        Catch ex As DirectoryNotFoundException
            AddError("FS- unable to list user data file: Directory Not Found: " & thePath & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        Catch ex As Exception
            AddError("FS- getting file list operation failed: " & thePath & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)

        End Try
        Return myReturn
    End Function

    ''' <summary>
    ''' Sums file lengths recursively in bytes. If a listing fails, that folder returns 0, losing
    ''' what it had already summed, while its parent keeps adding its other subfolders.
    ''' </summary>
    Public Function SizeOfDirectory(thePath As String) As Long
        'get a directory size
        Dim myReturn As Long = 0
        Try
            Dim dirSize As Long = 0
            For Each myFile As String In Directory.EnumerateFiles(thePath, "*.*")
                dirSize += New FileInfo(myFile).Length
            Next
            For Each myDir As String In Directory.EnumerateDirectories(thePath)
                dirSize += SizeOfDirectory(myDir)
            Next
            myReturn = dirSize
        Catch ex As Exception
            AddError("FS- dir size: " & ex.Message & "|" & thePath, False, False, True, True, TypeOfLog.LogError)
        End Try
        Return myReturn
    End Function

    ''' <summary>
    ''' Counts only the immediate subfolders. A return of 0 is the same for an empty folder and for
    ''' a failure.
    ''' </summary>
    Public Function NumOfDirectories(thePath As String, Optional filter As String = "*") As Long
        'get the directories number of a path
        Dim myReturn As Long = 0
        Try
            Dim myList As New List(Of String)(Directory.EnumerateDirectories(thePath, filter))

            myReturn = myList.Count

        Catch ex As Exception
            AddError("FS- dir count: " & ex.Message & "|" & thePath, False, False, True, True, TypeOfLog.LogError)
        End Try
        Return myReturn
    End Function

    ''' <summary>
    ''' Counts only files directly in thePath. A return of 0 is the same for none and for a failure.
    ''' </summary>
    Public Function NumOfFiles(thePath As String, Optional filter As String = "*.*") As Long
        'get the number of files of a path
        Dim myReturn As Long = 0
        Try
            Dim myList As New List(Of String)(Directory.EnumerateFiles(thePath, filter))

            myReturn = myList.Count

        Catch ex As Exception
            AddError("FS- file count: " & ex.Message & "|" & thePath, False, False, True, True, TypeOfLog.LogError)

        End Try
        Return myReturn
    End Function

    ''' <summary>
    ''' Returns the total of entries (files plus folders) below theDir, recursing into every
    ''' subfolder. ctDir and ctFile are only added to, so the caller must reset them first. Example:
    ''' 2 files plus 1 subfolder holding 1 file returns 4, with ctDir 1 and ctFile 3.
    ''' </summary>
    Public Function CountFileFromDir(theDir As String, ByRef ctDir As Long, ByRef ctFile As Long) As Long
        'count the number of file recursively from a folder
        Dim myReturn As Long = 0
        ' This is declared outside the loop so the handlers can log the entry that was being
        ' processed.
        Dim myPath As String = Nothing
        Try
            ' Any entry that is not an existing file is counted and walked as a folder. If a
            ' subfolder fails, its partial count is still returned, and the counters keep what was
            ' added before the failure.
            For Each myPath In IO.Directory.GetFileSystemEntries(theDir)
                myReturn += 1
                'check that is a directory
                If Not File.Exists(myPath) Then
                    'is a folder
                    ctDir += 1
                    myReturn += CountFileFromDir(myPath, ctDir, ctFile)
                Else
                    'Is a file
                    ctFile += 1
                End If
            Next
        Catch ex As UnauthorizedAccessException
            AddError("FS- dir file count: " & ex.Message & "|" & myPath, False, False, True, True, TypeOfLog.LogError)
        Catch ex As PathTooLongException
            AddError("FS- dir file count: " & ex.Message & "|" & myPath, False, False, True, True, TypeOfLog.LogError)
        Catch ex As Exception
            AddError("FS- dir file count: " & ex.Message & "|" & myPath, False, False, True, True, TypeOfLog.LogError)

        End Try
        Return myReturn
    End Function

    ''' <summary>
    ''' mainPath loses its trailing separator, subPath is appended after a separator, and the whole
    ''' is normalized by CheckPath.
    ''' </summary>
    Public Function AddAndCheckPath(mainPath As String, subPath As String, Optional addIt As Boolean = False, Optional pathSeparator As String = Nothing) As String
        'add the subdirectory path to the main directory path and check result
        'addIt => if True the procedure tries to create the directory (Default) => NO
        'pathSeparator = character to be assumed as Path Separator, if not passed the system default value will be assumed
        'myReturn = add the subPath to the mainPath with the standard "\" path separator and check the result
        Dim myReturn As String = mainPath
        Try
            'add the result
            myReturn = CheckPath(UnCheckPath(mainPath, False, pathSeparator) & "/" & subPath, addIt, pathSeparator)

        Catch ex As Exception
            'operation failed
            AddError("FS- adding and checking path operation failed: " & ex.Message & "|" & mainPath, False, False, True, True, TypeOfLog.LogError)
        End Try

        Return myReturn
    End Function

    ''' <summary>
    ''' Only one trailing separator is removed: "C:/data/" gives "C:\data". The Finally returns the
    ''' normalized text even when creating the folder fails.
    ''' </summary>
    Public Function UnCheckPath(thePath As String, Optional addIt As Boolean = False, Optional pathSeparator As String = Nothing) As String
        'it removes the ending path separator (RemoveLastSeparator) eventually substitutes the invalid separator and check for directory existence, creating the path
        'thePath => path to check with
        'addIt => if True the procedure tries to create the directory (Default) => NO
        'pathSeparator = character to be assumed as Path Separator, if not passed the system default value will be assumed
        'Return String without the last path separator
        Dim myReturn As String = thePath
        Dim theResult As String = Trim(thePath)
        Dim myPathSeparator As String = Trim(pathSeparator)

        Try
            'assume the system current path separator
            If Len(myPathSeparator) <= 0 Then
                myPathSeparator = Path.DirectorySeparatorChar
            End If
            'surrogate eventual path separator
            theResult = Replace(theResult, "/", myPathSeparator)
            'remove the last separator
            If Right(theResult, Len(myPathSeparator)) = myPathSeparator Then
                theResult = Left(theResult, Len(theResult) - Len(myPathSeparator))
            End If

            'check the directory existence
            If addIt Then
                If Not CreatePath(theResult) Then
                    AddError("FS- creating directory operation failed: |" & theResult, False, False, True, True, TypeOfLog.LogError)
                End If
            End If

        Catch ex As Exception
            'operation failed
            AddError("FS- unchecking path operation failed: " & ex.Message & "|" & thePath, False, False, True, True, TypeOfLog.LogError)
        Finally
            'Return value
            myReturn = theResult
        End Try

        Return myReturn
    End Function

    ''' <summary>
    ''' Always returns the path ending with one separator: "C:/data" gives "C:\data\". Empty or
    ''' Nothing input returns the separator alone.
    ''' </summary>
    Public Function CheckPath(thePath As String, Optional addIt As Boolean = False, Optional pathSeparator As String = Nothing) As String
        'check confirmed path separator and check for directory existence, creating the path
        'thePath => path to add separator and check
        'addIt => if True the procedure tries to create the directory (Default) => NO
        'pathSeparator = character to be assumed as Path Separator, if not passed the system default value will be assumed
        'Return checked String
        Dim myReturn As String = thePath
        Dim theResult As String = Trim(thePath)
        Dim myPathSeparator As String = Trim(pathSeparator)

        Try
            'assume the system current path separator
            If Len(myPathSeparator) <= 0 Then
                myPathSeparator = Path.DirectorySeparatorChar
            End If
            'surrogate eventual path separator
            theResult = Replace(theResult, "/", myPathSeparator)
            'checking for the last ending separator
            If Right(theResult, 1) <> myPathSeparator Then
                theResult &= myPathSeparator
            End If

            'check the directory existence
            If addIt Then
                If Not CreatePath(theResult) Then
                    AddError("FS- creating directory operation failed: |" & theResult, False, False, True, True, TypeOfLog.LogError)
                End If
            End If

        Catch ex As Exception
            'operation failed
            AddError("FS- checking path operation failed: " & ex.Message & "|" & thePath, False, False, True, True, TypeOfLog.LogError)
        Finally
            'Return value
            myReturn = theResult
        End Try

        Return myReturn

    End Function

    ''' <summary>
    ''' Empty segments are dropped, so doubled and leading separators vanish too: "C:/data//x/"
    ''' gives "C:\data\x". Input with no non-empty segment comes back unchanged, because the Left
    ''' call below throws and the Finally keeps the original.
    ''' </summary>
    Public Function RemoveLastSeparator(theString As String, Optional pathSeparator As String = Nothing) As String
        'remove the last path separator
        'theString => path name on which check the last path separator
        'pathSeparator = character to be assumed as Path Separator, if not passed the system default value will be assumed
        Dim myReturn As String = theString
        Dim theNewString As String = Nothing
        Dim myPathSeparator As String = Trim(pathSeparator)

        Try
            'assume the system current path separator
            If Len(myPathSeparator) <= 0 Then
                myPathSeparator = Path.DirectorySeparatorChar
            End If
            'surrogate eventual path separator
            Dim MyPath() As String = Split(Replace(Trim(theString), "/", myPathSeparator), myPathSeparator)
            For i As Integer = 0 To MyPath.Length - 1
                If Len(Trim(MyPath(i))) > 0 Then
                    theNewString &= Trim(MyPath(i)) & myPathSeparator
                End If
            Next
            'delete the last separator
            theNewString = Left(theNewString, Len(theNewString) - Len(myPathSeparator))

        Catch ex As Exception
            'operation failed
            AddError("FS- removing last string separator operation failed: " & ex.Message & "|" & theString, False, False, True, True, TypeOfLog.LogError)
        Finally
            If Len(theNewString) > 0 Then
                'Return value
                myReturn = theNewString
            End If
        End Try

        Return myReturn

    End Function

    ''' <summary>
    ''' Returns True at once for an existing folder. Otherwise every missing level is created. The
    ''' log entry records the new folder's creation time.
    ''' </summary>
    Public Function CreatePath(thePath As String) As Boolean
        'Check if exists or not
        '===========================================================================================

        Dim myReturn As Boolean = False
        Try
            If Directory.Exists(thePath) Then
                myReturn = True
                Return myReturn
            End If
            'creating path directory
            If Directory.CreateDirectory(thePath) Is Nothing Then
                AddError("FS- creating directory operation failed: |" & thePath, False, False, True, True, TypeOfLog.LogError)
            Else
                WriteTheLog("FS- directory path created: " & Directory.GetCreationTime(thePath), TypeOfLog.LogDefault, False, False)
                'success
                myReturn = True
            End If
        Catch ex As Exception
            'operation failed
            AddError("FS- checking path operation failed: " & ex.Message & "|" & thePath, False, False, True, True, TypeOfLog.LogError)
        End Try

        Return myReturn

    End Function

End Module
