Imports System.IO, System.Text, System.Security.Cryptography, System.Xml
Namespace TelvoTra.Utils
Public Class CFileHelper
    Public Const TEMP_SUBDIR As String = "temp"
    Public Const HIGHLIGHTING_SUBDIR As String = TEMP_SUBDIR + "\" + "HL"
    Private m_Log As AppLog = New AppLog(StringTable.GetString(1630969281), StringTable.GetString(1630940377))


    ''' <summary>
    ''' Raised from the block loops of archive writing and extraction, but only when the percentage
    ''' reported by the progress counter changes. A handler can set bCancel to True to stop the
    ''' current file, and the caller then abandons the whole operation.
    ''' </summary>
    Public Event BackupProgess(ByVal nPercentage As Integer, ByRef bCancel As Boolean)

    ''' <summary>
    ''' Leading separators are stripped so that Path.Combine doesn't drop stBasePath for a rooted
    ''' second argument; for example, "\sub\a.txt" becomes "sub\a.txt". Anything still rooted
    ''' afterwards, such as "D:\x", raises ArgumentException instead of leaving the base.
    ''' </summary>
    Friend Shared Function CombinePath(ByVal stBasePath As String, ByVal stRelativePath As String) As String
        While stRelativePath.StartsWith(Path.DirectorySeparatorChar)
            stRelativePath = stRelativePath.Substring(1)
        End While

        If Path.IsPathRooted(stRelativePath) Then Throw New ArgumentException(StringTable.GetString(1630969001) + stRelativePath)
        Return Path.Combine(stBasePath, stRelativePath)
    End Function

    ''' <summary>
    ''' Get next name file name
    ''' </summary>
    ''' <param name="stFilePath">Specifies the name of a file</param>
    Friend Shared Function GetUniqueFileName(ByVal stFilePath As String) As String
        ' The suffix counter starts at 1, and the original path comes back unchanged when no file
        ' exists there.
        Dim nCount As Integer = 1

        Dim stDstFilePath As String = stFilePath

        If File.Exists(stDstFilePath) Then
            Dim stDirectory As String = Path.GetDirectoryName(stFilePath)
            Dim stExt As String = Path.GetExtension(stFilePath)
            Dim stFileName As String = Path.GetFileNameWithoutExtension(stFilePath)
            ' Each candidate is the base name, then the counter formatted with a StringTable
            ' pattern, then the original extension, all in the same directory. The loop stops at
            ' the first name with no file, and only files are checked, so a directory of that name
            ' doesn't count as taken.
            While File.Exists(stDstFilePath)
                Dim stName As String = stFileName + String.Format(StringTable.GetString(1630969291), nCount) + stExt
                stDstFilePath = CombinePath(stDirectory, stName)
                nCount += 1
            End While
        End If

        Return stDstFilePath
    End Function

    '''<param name="stDirPath">Specifies the name of a directory</param>
    Friend Shared Function GetUniqueDirectoryName(ByVal stDirPath As String) As String
        ' When no directory exists at stDirPath it is returned as is. Otherwise the formatted
        ' counter is appended after trailing backslashes are removed, so "C:\out\" and "C:\out"
        ' give the same candidates.
        Dim nCount As Integer = 1
        Dim stDstPath As String = stDirPath
        While Directory.Exists(stDstPath)
            stDstPath = stDirPath.TrimEnd(New Char() {"\"c}) + String.Format(StringTable.GetString(1630969291), nCount)
            nCount += 1
        End While

        Return stDstPath
    End Function

    Friend Shared Function GetTempDirectory() As String
        ' The temp root sits under the application data folder reported by AppLog, and CombinePath
        ' keeps the StringTable subfolder relative to it.
        Return CombinePath(AppLog.GetAppDataPath(), StringTable.GetString(1630936150))
    End Function

    ''' <summary>
    ''' Builds a new directory under the temp root and stSubDir, named by Path.GetRandomFileName,
    ''' and repeats while the path already exists. Directory.CreateDirectory also creates the temp
    ''' root and stSubDir if they are missing, and the created path is returned.
    ''' </summary>
    Friend Shared Function CreateTempSubdirectory(ByVal stSubDir As String) As String
        Dim stPath As String = CombinePath(GetTempDirectory(), stSubDir)

        Do
            stPath = CombinePath(stPath, Path.GetRandomFileName())
        Loop While Directory.Exists(stPath)

        Directory.CreateDirectory(stPath)

        Return stPath
    End Function

    Friend Shared Sub DeleteTempFile(ByVal stFilePath As String)
        ' A file is deleted only if its path starts with the temp root text; any other path raises
        ' an exception naming both.
        If stFilePath.StartsWith(GetTempDirectory()) Then
            File.Delete(stFilePath)

            ' Once the file is gone, its folder is removed if it holds no more files, which clears
            ' a per-file folder such as one from CreateTempSubdirectory.
            Dim stTemp As String = Path.GetDirectoryName(stFilePath)
            If Directory.GetFiles(stTemp).Length = 0 Then
                'delete dir
                Directory.Delete(stTemp)
            End If
        Else
            Throw New Exception(String.Format(StringTable.GetString(1630969338), stFilePath, GetTempDirectory()))
        End If
    End Sub


    Friend Function CreateArchive(ByVal stArchiveFile As String, ByVal stFiles As String()) As Boolean
        ' Overload that passes empty options.
        Return CreateArchiveWithOptions(stArchiveFile, stFiles, String.Empty)
    End Function

    Friend Function CreateArchiveWithOptions(ByVal stArchiveFile As String, ByVal stFiles As String(), ByVal stOptions As String) As Boolean
        Dim progress As New ProcessingOptions
        Dim bSuccess As Boolean = True
        Dim ascii As New ASCIIEncoding
        Dim nCmbFiles As Integer = 0
        Dim bCancel As Boolean = False

        Try
            If m_Log.LogLevel = 3 Then m_Log.LogMessage(3, StringTable.GetString(1630969257), stArchiveFile)
            Dim nNumBlocks As Long = 0
            Dim stFile As String

            ' The first pass counts the non-empty entries for the header and estimates progress
            ' steps as each length divided by 4096, rounded by Convert.ToInt32; for example, a
            ' 10000-byte file gives 2.44, counted as 2. Null or empty entries are skipped here and
            ' again in the write pass, so the count matches the records written.
            For Each stFile In stFiles
                If Not String.IsNullOrEmpty(stFile) Then
                    nCmbFiles += 1

                    Dim rfInfo As New FileInfo(stFile)
                    nNumBlocks += Convert.ToInt32(rfInfo.Length / 4096)
                End If
            Next
            progress.SetTotal(Convert.ToInt32(nNumBlocks))

            ' File.Create replaces any existing archive. The header holds the formatted file count
            ' in ASCII, and the extract methods read it back as the first 3 bytes.
            Using fsTarget As FileStream = File.Create(stArchiveFile)
                'Write total files
                Dim stTemp As String = String.Format(StringTable.GetString(1630969165), nCmbFiles)
                fsTarget.Write(ascii.GetBytes(stTemp.ToCharArray), 0, stTemp.Length)

                ' The second pass appends one record per file. A cancel from the progress event
                ' ends the loop after the current file.
                For Each stFile In stFiles
                    If Not String.IsNullOrEmpty(stFile) Then
                        WriteFileToArchive(stFile, fsTarget, progress, bCancel)
                    End If
                    If bCancel Then Exit For 'exit loop
                Next
            End Using

        Catch ex As Exception
            If m_Log.LogLevel = 3 Then m_Log.LogMessage(3, StringTable.GetString(1630969201), ex.ToString)
            bSuccess = False
        End Try

        'delete DBB if user cancel backup
        If (bCancel Or Not bSuccess) Then
            ' A cancel and an exception both leave a partial archive, so it is deleted and False
            ' is returned; if the delete fails, that is only logged.
            Try
                If File.Exists(stArchiveFile) Then File.Delete(stArchiveFile)
            Catch ex As Exception
                If m_Log.LogLevel = 3 Then m_Log.LogMessage(3, StringTable.GetString(1630969187), stArchiveFile, ex.ToString)
            End Try

            bSuccess = False
        End If

        Return bSuccess
    End Function


    ''' <summary>
    ''' Appends one record to stream: a name field, a hex length field, the file bytes in 4096-byte
    ''' blocks, and the 16-byte MD5 digest of those bytes. ExtractFile and ExtractVersionedFile read
    ''' these back as 255 bytes, 10 bytes, the stated length and 16 bytes.
    ''' </summary>
    Private Sub WriteFileToArchive(ByVal stFile As String, ByVal stream As Stream, ByVal progress As ProcessingOptions, ByRef bCancel As Boolean)
        Dim stFileToBackup As String = String.Empty
        Dim dbInfo As FileInfo

        'Microsoft SQL Server Compact 3.5 limitation in TSQL queries when parameters are used, when you
        'pass more than 65535 bytes of binary data in parameter, the .edb will get corrupted.
        ''So work around is to copy those databases to temp folder(of user PC) and then taking backup.
        'ref: http://stackoverflow.com/questions/339620/are-you-limited-to-4000-characters-in-a-sql-server-compact-database-parameter-qu

        'Issue is not available on SQLite, but do it anyway.
        If (Path.GetExtension(stFile).ToLower.Equals(StringTable.GetString(1630941710))) Then
            If m_Log.LogLevel = 3 Then m_Log.LogMessage(3, StringTable.GetString(1630969098))
            ' For the extension tested above, the record is made from a temporary copy instead of
            ' the file in place. GetTempFileName creates an empty file, which is removed before
            ' the copy, and the copy is deleted in the Finally block.
            stFileToBackup = Path.GetTempFileName()
            If File.Exists(stFileToBackup) Then File.Delete(stFileToBackup)
            File.Copy(stFile, stFileToBackup, True)
            dbInfo = New FileInfo(stFileToBackup)
        Else
            dbInfo = New FileInfo(stFile)
        End If

        Try
            ' The length is written as hex; for example, 10000 bytes gives "2710".
            Dim stFileLen As String = Hex(dbInfo.Length)
            Dim ascii As ASCIIEncoding = New ASCIIEncoding
            Dim objMD5Hasher As MD5 = MD5.Create()

            If m_Log.LogLevel = 3 Then m_Log.LogMessage(3, StringTable.GetString(1630986950), stFile)
            Dim stUnicode As String = String.Format(StringTable.GetString(1630986981), Path.GetFileName(stFile))
            stream.Write(Encoding.UTF8.GetBytes(stUnicode.ToCharArray), 0, stUnicode.Length)

            ' More than 10 hex digits wouldn't fit the 10-byte length field the readers expect, so
            ' such a file aborts the archive.
            If stFileLen.Length > 10 Then
                Throw New Exception(String.Format(StringTable.GetString(1630986987), stFile))
            End If
            Dim stTemp As String = String.Format(StringTable.GetString(1630986930), stFileLen)
            stream.Write(ascii.GetBytes(stTemp.ToCharArray), 0, stTemp.Length)
            Using dbfs As FileStream = dbInfo.OpenRead()
                Dim bytBuf(4095) As Byte
                Dim nNumBytes As Integer
                Dim nOldPercentage As Integer

                ' Each block goes to the archive and to the MD5 hasher in the same pass, so the
                ' digest covers exactly the bytes written. The loop runs until a read returns 0 or
                ' a handler cancels, and progress advances once per read.
                Do
                    nNumBytes = dbfs.Read(bytBuf, 0, bytBuf.Length)
                    stream.Write(bytBuf, 0, nNumBytes)
                    objMD5Hasher.TransformBlock(bytBuf, 0, nNumBytes, bytBuf, 0)

                    progress.StepForward()
                    If nOldPercentage <> progress.GetPercentage() Then
                        RaiseEvent BackupProgess(progress.GetPercentage(), bCancel)
                        nOldPercentage = progress.GetPercentage()
                    End If


                Loop While (nNumBytes > 0 And Not bCancel)

                ' TransformFinalBlock completes the digest, and Hash can only be read after that
                ' call. Its 16 bytes are written straight after the file data.
                objMD5Hasher.TransformFinalBlock(bytBuf, 0, nNumBytes)
                stream.Write(objMD5Hasher.Hash, 0, objMD5Hasher.Hash.Length)

                dbfs.Close()
            End Using

        Finally
            'delete temp file
            Try
                If File.Exists(stFileToBackup) Then File.Delete(stFileToBackup)
            Catch
            End Try
        End Try
    End Sub

    Friend Function ExtractArchive(ByVal stPrefix As String, ByVal stArchiveFile As String, ByVal stDestDir As String) As String
        ' Overload that passes empty options.
        Return ExtractArchiveToPath(stPrefix, stArchiveFile, stDestDir, String.Empty)
    End Function

    ''' <summary>
    ''' Walks the archive like ExtractArchiveToPath, but restores each entry under a name with a
    ''' version suffix. stVersion is chosen while the first entry is extracted and returned through
    ''' ByRef. The result is the last restored path with the StringTable extension, or empty on any
    ''' failure, empty entry or cancel; entries restored before a failure stay on disk.
    ''' </summary>
    Friend Function ExtractArchiveEntry(ByRef stVersion As String, ByVal stArchiveFile As String, ByVal stDestDir As String, ByVal stOptions As String) As String
        Dim stDbbFile As String = String.Empty
        Dim ascii As ASCIIEncoding = New ASCIIEncoding
        Dim stTemp As String = String.Empty
        Dim bCancel As Boolean = False

        Try
            Dim progress As ProcessingOptions = New ProcessingOptions
            Dim DbbFileInfo = New FileInfo(stArchiveFile)

            progress.SetTotal(Convert.ToInt32(DbbFileInfo.Length / 4096))

            Using dbbFileReader As FileStream = DbbFileInfo.OpenRead
                Dim bytBuf(2) As Byte
                ' The first 3 bytes hold the file count as ASCII digits, and Trim removes
                ' surrounding whitespace. A non-numeric header throws, is caught below, and gives
                ' an empty result.
                dbbFileReader.Read(bytBuf, 0, bytBuf.Length)

                Dim nTotalFiles As Integer = Convert.ToInt32(ascii.GetString(bytBuf).Trim())

                For i As Integer = 0 To nTotalFiles - 1
                    ' i = 0 marks the first entry, which is the only one that computes a new
                    ' version suffix.
                    stTemp = ExtractVersionedFile(i = 0, stVersion, dbbFileReader, stDestDir, progress, bCancel)

                    If String.IsNullOrEmpty(stTemp) Or bCancel Then
                        stDbbFile = String.Empty
                        Exit For
                    Else
                        If Path.GetExtension(stTemp).ToLower.Equals(StringTable.GetString(1630986919)) Then
                            stDbbFile = stTemp
                        End If
                    End If
                Next
            End Using

        Catch ex As Exception
            stDbbFile = String.Empty
        End Try

        Return stDbbFile
    End Function

    ''' <summary>
    ''' Starts from stVersion and checks whether any file in stDir matches the name, the separator,
    ''' the candidate and a StringTable pattern. While one does, it tries stVersion combined with
    ''' counter 1, 2 and so on through another format string. After 1000 attempts it returns the
    ''' last candidate even if that is taken.
    ''' </summary>
    Private Function GetUniqueVersionSuffix(ByVal stDir As String, ByVal stName As String, ByVal stVersion As String) As String
        Dim stIncludeVer As String = stVersion
        Dim stDbName As String = stName + StringTable.GetString(1630940578) + stIncludeVer
        Dim nCount As Integer = 0

        While (nCount < 1000 AndAlso Directory.GetFiles(stDir, stDbName + StringTable.GetString(1630986843)).Length > 0)
            nCount = nCount + 1
            stIncludeVer = String.Format(StringTable.GetString(1630986922), stVersion, nCount)
            stDbName = stName + StringTable.GetString(1630940578) + stIncludeVer
        End While

        Return stIncludeVer
    End Function

    ''' <summary>
    ''' Reads one entry record, starting at the stream's current position, and writes it into
    ''' stDestDir as name, separator, stVersion and extension.
    ''' </summary>
    Private Function ExtractVersionedFile(ByVal bFirstFile As Boolean, ByRef stVersion As String, ByVal stream As Stream, ByVal stDestDir As String, ByVal progress As ProcessingOptions, ByRef bCancel As Boolean) As String
        Dim ascii As ASCIIEncoding = New ASCIIEncoding
        Dim bytBuf As Byte() = New Byte(254) {}

        ' Fixed-width fields are read first: a 255-byte UTF-8 name, then a 10-byte hex length,
        ' both trimmed. For example, "2710" parses to 10000.
        stream.Read(bytBuf, 0, bytBuf.Length)
        Dim stFileName As String = Encoding.UTF8.GetString(bytBuf).Trim
        Dim stFileLen As String

        bytBuf = New Byte(9) {}
        stream.Read(bytBuf, 0, bytBuf.Length)
        stFileLen = ascii.GetString(bytBuf).Trim
        Dim nFileLen As Integer = System.Convert.ToInt32(stFileLen, 16)

        Dim fileHashByte(15) As Byte
        Dim stExt As String = Path.GetExtension(stFileName).ToLower

        ' For one StringTable extension, the extension is recomputed from the last occurrence of a
        ' second marker string. The version then goes before that whole suffix instead of before
        ' the last dot only.
        If stExt.Equals(StringTable.GetString(1630954207)) Then
            stExt = stFileName.Substring(stFileName.LastIndexOf(StringTable.GetString(1630954199)))
        End If
        Dim stOnlyFileName As String = stFileName.Substring(0, stFileName.Length - stExt.Length)
        If bFirstFile Then
            ' Later entries reuse the first entry's suffix through ByRef, so all restored files
            ' share one version.
            stVersion = GetUniqueVersionSuffix(stDestDir, stOnlyFileName, stVersion)
        End If
        Dim stDestFile As String = CombinePath(stDestDir, stOnlyFileName + StringTable.GetString(1630940578) + stVersion + stExt)
        ' A stored name that would land outside stDestDir, such as one containing "..\", is
        ' rejected. Returning early leaves the stream inside this entry, which works only because
        ' the callers stop at the first empty result.
        If Not IsPathInsideDirectory(stDestDir, stDestFile) Then
            Return String.Empty
        End If
        Dim bDstExist As Boolean = File.Exists(stDestFile)
        ' An existing file is never overwritten; the entry is reported as failed instead.
        If bDstExist Then
            Return String.Empty
        End If

        Using fs As FileStream = File.Create(stDestFile)
            Dim myData() As Byte
            myData = New Byte(4095) {}
            Dim nNumBytesToRead As Integer
            Dim nOldPercentage As Integer
            ' Copies nFileLen bytes in blocks of at most 4096. For 10000 bytes the counter takes
            ' 0, 4096 and 8192, reading 4096, 4096 and 1808 bytes. When the length is an exact
            ' multiple of 4096, the last pass reads 0 bytes but still steps progress.
            For nLoopCount As Integer = 0 To nFileLen Step myData.Length
                nNumBytesToRead = myData.Length
                If (nFileLen - nLoopCount) < myData.Length Then
                    nNumBytesToRead = nFileLen - nLoopCount
                End If
                Dim bytesRead As Integer = stream.Read(myData, 0, nNumBytesToRead)
                fs.Write(myData, 0, bytesRead)

                progress.StepForward()
                If nOldPercentage <> progress.GetPercentage() Then
                    RaiseEvent BackupProgess(progress.GetPercentage(), bCancel)
                    nOldPercentage = progress.GetPercentage()
                End If

                If bCancel Then Exit For 'cancel restore
            Next

            ' The stored 16-byte digest follows the data, and reading it moves the stream to the
            ' next entry's name field.
            stream.Read(fileHashByte, 0, fileHashByte.Length)
        End Using

        ' The file on disk is hashed again and compared with the stored digest. A mismatch deletes
        ' the file and returns empty, and a cancel also deletes it.
        If Not bCancel Then
            Dim dstFileHash As Byte() = ComputeFileHash(stDestFile)
            Dim bEqual As Boolean = CompareHashes(fileHashByte, dstFileHash)

            If Not bEqual Then
                File.Delete(stDestFile)
                stDestFile = String.Empty
            End If
        Else
            File.Delete(stDestFile)
        End If

        Return stDestFile
    End Function

    ''' <summary>
    ''' Restores each entry as stPrefix plus its stored name in stDestDir. The result follows the
    ''' same rules as ExtractArchiveEntry.
    ''' </summary>
    Friend Function ExtractArchiveToPath(ByVal stPrefix As String, ByVal stArchiveFile As String, ByVal stDestDir As String, ByVal stOptions As String) As String
        Dim stDbbFile As String = String.Empty
        Dim ascii As ASCIIEncoding = New ASCIIEncoding
        Dim stTemp As String = String.Empty
        Dim bCancel As Boolean = False

        Try
            Dim progress As ProcessingOptions = New ProcessingOptions
            Dim DbbFileInfo = New FileInfo(stArchiveFile)

            ' The progress total is the archive length in 4096-byte units, rounded by
            ' Convert.ToInt32.
            progress.SetTotal(Convert.ToInt32(DbbFileInfo.Length / 4096))

            Using dbbFileReader As FileStream = DbbFileInfo.OpenRead
                Dim bytBuf(2) As Byte
                dbbFileReader.Read(bytBuf, 0, bytBuf.Length)

                Dim nTotalFiles As Integer = Convert.ToInt32(ascii.GetString(bytBuf).Trim())

                For i As Integer = 0 To nTotalFiles - 1
                    stTemp = ExtractFile(stPrefix, dbbFileReader, stDestDir, progress, bCancel)

                    If String.IsNullOrEmpty(stTemp) Or bCancel Then
                        stDbbFile = String.Empty
                        Exit For
                    Else
                        ' Among the entries restored so far, the last one whose extension equals
                        ' the StringTable value becomes the result.
                        If Path.GetExtension(stTemp).ToLower.Equals(StringTable.GetString(1630986919)) Then
                            stDbbFile = stTemp
                        End If
                    End If
                Next
            End Using

        Catch ex As Exception
            stDbbFile = String.Empty
        End Try

        Return stDbbFile
    End Function

    ''' <summary>
    ''' Reads one record in the same way as ExtractVersionedFile, but names the output stPrefix plus
    ''' the stored name, with no version handling.
    ''' </summary>
    Private Function ExtractFile(ByVal stPrefix As String, ByVal stream As Stream, ByVal stDestDir As String, ByVal progress As ProcessingOptions, ByRef bCancel As Boolean) As String
        Dim ascii As ASCIIEncoding = New ASCIIEncoding
        'Get file name
        Dim bytBuf As Byte() = New Byte(254) {}
        stream.Read(bytBuf, 0, bytBuf.Length)
        Dim stFileName As String = Encoding.UTF8.GetString(bytBuf).Trim
        'Get file length
        bytBuf = New Byte(9) {}
        stream.Read(bytBuf, 0, bytBuf.Length)
        Dim stFileLen As String = ascii.GetString(bytBuf).Trim
        Dim nFileLen As Integer = System.Convert.ToInt32(stFileLen, 16)

        'Copy file
        Dim fileHashByte(15) As Byte
        ' CombinePath strips leading separators and rejects rooted names, and
        ' IsPathInsideDirectory also catches ".." segments.
        Dim stDestFile As String = CombinePath(stDestDir, stPrefix + stFileName)
        If Not IsPathInsideDirectory(stDestDir, stDestFile) Then
            Return String.Empty
        End If
        Dim bDstExist As Boolean = File.Exists(stDestFile)
        If bDstExist Then
            Return String.Empty
        End If

        Using fs As FileStream = File.Create(stDestFile)
            Dim myData() As Byte
            myData = New Byte(4095) {}
            Dim nNumBytesToRead As Integer
            Dim nOldPercentage As Integer
            ' This is the same block loop as in ExtractVersionedFile, including the cancel check
            ' after each block.
            For nLoopCount As Integer = 0 To nFileLen Step myData.Length
                nNumBytesToRead = myData.Length
                If (nFileLen - nLoopCount) < myData.Length Then
                    nNumBytesToRead = nFileLen - nLoopCount
                End If
                Dim bytesRead As Integer = stream.Read(myData, 0, nNumBytesToRead)
                fs.Write(myData, 0, bytesRead)

                progress.StepForward()
                If nOldPercentage <> progress.GetPercentage() Then
                    RaiseEvent BackupProgess(progress.GetPercentage(), bCancel)
                    nOldPercentage = progress.GetPercentage()
                End If

                If bCancel Then Exit For 'cancel restore

            Next

            stream.Read(fileHashByte, 0, fileHashByte.Length)
        End Using

        ' Same check as in ExtractVersionedFile: a digest mismatch or a cancel deletes the
        ' restored file.
        If Not bCancel Then
            Dim dstFileHash As Byte() = ComputeFileHash(stDestFile)
            Dim bEqual As Boolean = CompareHashes(fileHashByte, dstFileHash)
            If Not bEqual Then
                File.Delete(stDestFile)
                stDestFile = String.Empty
            End If
        Else
            File.Delete(stDestFile)
        End If

        Return stDestFile
    End Function

    Private Shared Function IsPathInsideDirectory(ByVal stDir As String, ByVal stPath As String) As Boolean
        ' Both paths are normalised with GetFullPath, and the target must start with the base plus
        ' one trailing separator, ignoring case. For example, base "C:\data" accepts
        ' "C:\data\a.txt" but not "C:\database\a.txt". An empty stDir means the current directory.
        Dim stBase As String = Path.GetFullPath(If(String.IsNullOrEmpty(stDir), ".", stDir)).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) + Path.DirectorySeparatorChar
        Dim stFull As String = Path.GetFullPath(stPath)
        Return stFull.StartsWith(stBase, StringComparison.OrdinalIgnoreCase)
    End Function

    Friend Shared Function ToHexString(ByVal btData As Byte()) As String
        Dim sbHash As StringBuilder = New StringBuilder()
        For i As Integer = 0 To btData.Length - 1
            ' Each byte is formatted with a StringTable format string and appended in array order.
            sbHash.Append(btData(i).ToString(StringTable.GetString(1630986819)))
        Next i
        Return sbHash.ToString()
    End Function

    Private Function ComputeFileHash(ByVal stFile As String) As Byte()
        ' MD5 is computed over the whole file from its start. FileMode.Open needs the file to
        ' exist.
        Dim fs As New FileStream(stFile, FileMode.Open)
        Dim hasher As New MD5CryptoServiceProvider
        hasher.ComputeHash(fs)
        fs.Close()

        Return hasher.Hash
    End Function

    Private Function CompareHashes(ByVal btFirst As Byte(), ByVal btSecond As Byte()) As Boolean
        Dim bEqual As Boolean = True
        ' Arrays of different lengths are unequal. Otherwise bytes are compared in order, stopping
        ' at the first mismatch.
        If btFirst.Length <> btSecond.Length Then
            bEqual = False
        Else
            For i As Integer = 0 To btFirst.Length - 1
                If btFirst(i) <> btSecond(i) Then
                    bEqual = False
                    Exit For
                End If
            Next i
        End If
        Return bEqual
    End Function

    ''' <summary>
    ''' change invalid file name
    ''' </summary>
    ''' <param name="stFileName"></param>
    Friend Shared Function SanitizeFileName(ByVal stFileName As String, ByVal stReplacement As String) As String
        Dim stFixed As String = stFileName
        ' Each character from Path.GetInvalidFileNameChars is replaced by stReplacement, so an
        ' empty replacement removes them. Valid characters are left as they are.
        For Each c As Char In Path.GetInvalidFileNameChars()
            stFixed = stFixed.Replace(c.ToString, stReplacement)
        Next

        Return stFixed
    End Function

    Friend Shared Function TrimTrailingPeriods(ByVal stText As String) As String
        ' Surrounding whitespace goes first. Then one character is dropped at a time while the
        ' text ends with the StringTable marker, so every trailing repeat of it is removed.
        Dim stFixed As String = stText.Trim
        While stFixed.EndsWith(StringTable.GetString(1630940351))
            stFixed = stFixed.Substring(0, stFixed.Length - 1)
        End While

        Return stFixed
    End Function
End Class
End Namespace
