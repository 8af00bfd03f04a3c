' Builds paths under a private temporary root, and packs files into or unpacks them from one
' gzip-compressed archive with an MD5 check for each file. CombinePath joins paths for every other
' method here and refuses rooted sub-paths. The temp helpers give each use its own random folder,
' so RemoveTemporaryFile can delete a file and then its emptied folder. CompressFiles writes the
' header and passes each file to AddFileToArchive; ExtractZipFile reads the header and calls
' ExtractFileFromArchive once per entry. Both sides share one stream that must be read in exactly
' the order it was written, and both report progress through BackupProgess, whose ByRef flag lets
' a handler cancel.
Imports System.IO
Imports System.IO.Compression
Imports System.Text
Imports System.Security.Cryptography

Public Class CFileHelper
    ''' <summary>
    ''' Name of the folder under Path.GetTempPath that holds every folder from
    ''' GetRsTempRandomDirectory and limits what RemoveTemporaryFile may delete.
    ''' </summary>
    Private Const TEMPFOLDERNAME As String = "RsTemp"

#Region "Events"

    ''' <summary>
    ''' Raised during compression and extraction with a whole-number percentage. A handler that sets
    ''' bCancel to True stops the current file, and the public call then returns False or an empty
    ''' string.
    ''' </summary>
    Public Event BackupProgess(ByVal nPercentage As Integer, ByRef bCancel As Boolean)

#End Region

#Region "Shared"
    ''' <summary>
    ''' Strips all leading separators from the second part, then throws if what remains is still
    ''' rooted. Example: root "C:\data" with "\\sub\a.txt" becomes "sub\a.txt" and then
    ''' "C:\data\sub\a.txt", while "D:\a.txt" throws. Parts such as ".." are not checked here;
    ''' ExtractFileFromArchive checks them with IsInsideFolder.
    ''' </summary>
    Public Shared Function CombinePath(ByVal sRootPath As String, ByVal sSubDirPath As String) As String
        While (sSubDirPath.StartsWith(Path.DirectorySeparatorChar))
            sSubDirPath = sSubDirPath.Substring(1)
        End While

        If (Path.IsPathRooted(sSubDirPath)) Then
            Throw New ArgumentException("SubDirPath path is rooted! Too dangerous to continue! " + sSubDirPath)

        End If
        Return Path.Combine(sRootPath, sSubDirPath)

    End Function

    ''' <summary>
    ''' The returned folder is not created here; GetRsTempRandomDirectory creates it on first use.
    ''' </summary>
    Public Shared Function GetRsTempPath() As String
        Return CombinePath(Path.GetTempPath(), CFileHelper.TEMPFOLDERNAME)
    End Function
    ''' <summary>
    ''' Tries random names until one does not exist, then creates it. CreateDirectory also creates
    ''' the RsTemp root when it is missing, so each caller gets a fresh folder of its own.
    ''' </summary>
    Public Shared Function GetRsTempRandomDirectory() As String
        Dim sTempDir As String = GetRsTempPath()
        Do
            sTempDir = CombinePath(sTempDir, Path.GetRandomFileName())
        Loop While Directory.Exists(sTempDir)

        Directory.CreateDirectory(sTempDir)
        Return sTempDir
    End Function

    ''' <summary>
    ''' Deletes the file only when its path begins with the RsTemp root, then removes its folder
    ''' once no files are left in it, which clears a folder made by GetRsTempRandomDirectory after
    ''' its only file is gone. Any other path throws instead of deleting. The prefix test is
    ''' case-sensitive, so the same path spelled in different case is refused.
    ''' </summary>
    Public Shared Sub RemoveTemporaryFile(ByVal sImageFilename As String)
        If (sImageFilename.StartsWith(CFileHelper.GetRsTempPath())) Then
            File.Delete(sImageFilename)
            Dim sFilepath As String = Path.GetDirectoryName(sImageFilename)
            If Directory.GetFiles(sFilepath).Length = 0 Then
                Directory.Delete(sFilepath)
            End If
        Else
            Throw New Exception(String.Format("Won't erase tempfile '{0}' because it is not in the RsTemp Folder  '{1}'", _
                                              sImageFilename, GetRsTempPath()))
        End If
    End Sub

#End Region

#Region "Compression"

    ''' <summary>
    ''' Delegates to the three-argument overload with an empty password.
    ''' </summary>
    Public Function CompressFiles(ByVal sArchive As String, ByVal sFilenames() As String) As Boolean

        Return CompressFiles(sArchive, sFilenames, "")

    End Function

    ''' <summary>
    ''' Archive layout, all inside one gzip stream: a three-character right-aligned ASCII file
    ''' count, then for each file a 255-character name, a 10-character hex size, the raw bytes
    ''' and a 16-byte MD5 of them. Any exception or a cancel gives False.
    ''' </summary>
    Public Function CompressFiles(ByVal sArchive As String, ByVal sFilenames() As String, ByVal sPassword As String) As Boolean
        Dim pData As ProgressData = New ProgressData()
        Dim bResult As Boolean = True
        Dim enc As ASCIIEncoding = New ASCIIEncoding
        Dim nFileCount As Integer = 0
        Dim bCancel As Boolean = False
        Try
            ' The first pass counts the non-empty names and estimates the work in 4096-byte blocks
            ' for the progress maximum. The second pass skips the same names, so the count in the
            ' header matches the entries written.
            Dim nTotalBlocks As Integer = 0
            For Each sFilename As String In sFilenames
                If (Not String.IsNullOrEmpty(sFilename)) Then
                    nFileCount += 1
                    Dim fi As New FileInfo(sFilename)
                    ' The division yields a Double, which is rounded when added to the Integer,
                    ' file by file: a 10000-byte file adds 2 (from 2.44), and a 1000-byte file
                    ' adds 0.
                    nTotalBlocks += fi.Length / 4096
                End If
            Next
            pData.Maximum = nTotalBlocks
            Using fs As FileStream = File.Create(sArchive)
                Using Compress As New GZipStream(fs, CompressionMode.Compress)
                    ' Right-aligned in three characters, so 5 files give "  5". ExtractZipFile
                    ' reads back exactly three bytes and trims them.
                    Dim sNrOfFiles As String = String.Format("{0,3}", nFileCount)
                    Compress.Write(enc.GetBytes(sNrOfFiles.ToCharArray()), 0, sNrOfFiles.Length)

                    For Each sFilename As String In sFilenames
                        If (Not String.IsNullOrEmpty(sFilename)) Then
                            AddFileToArchive(sFilename, Compress, pData, bCancel)
                        End If
                        ' bCancel receives a cancel set by a BackupProgess handler and stops
                        ' adding further files.
                        If bCancel Then
                            bResult = False
                            Exit For
                        End If
                    Next
                End Using
            End Using
        Catch ex As Exception
            ' Any failure, such as a missing input file or a size too large for the size field,
            ' becomes False. The partly written archive stays on disk.
            bResult = False
        End Try

        Return bResult
    End Function

    ''' <summary>
    ''' Writes one entry at the current stream position: the name field, the size field, the raw
    ''' content in chunks, then the MD5 of that content. Each content chunk is also fed to the hash
    ''' and counted for progress.
    ''' </summary>
    Private Sub AddFileToArchive(ByVal sFilename As String, _
                                 ByVal Compress As GZipStream, _
                                 ByVal progress As ProgressData, _
                                 ByRef bCancel As Boolean)
        Dim fi As New FileInfo(sFilename)
        ' Hex gives upper-case digits with no prefix; for example, 5000 bytes gives "1388".
        Dim sFilesize As String = Hex(fi.Length)
        ' Filesize im Hex
        Dim enc As ASCIIEncoding = New ASCIIEncoding
        Dim myMd5Algorithm As MD5 = MD5.Create()
        ' Right-aligned in 255 characters, so "a.txt" gets 250 leading spaces. ASCIIEncoding turns
        ' any non-ASCII character in the name into '?'.
        Dim sNameField As String = String.Format("{0,255}", Path.GetFileName(sFilename))
        ' Ohne Verzeichnis
        Compress.Write(enc.GetBytes(sNameField.ToCharArray()), 0, sNameField.Length)
        ' The size field holds at most ten hex digits. A longer value throws, and CompressFiles
        ' turns that into False.
        If (sFilesize.Length > 10) Then
            Throw New Exception(String.Format("File: {0} is too big for backupping", sFilename))
        End If
        ' Padded to ten characters, "1388" becomes six spaces followed by "1388".
        Dim sSizeField As String = String.Format("{0,10}", sFilesize)
        Compress.Write(enc.GetBytes(sSizeField.ToCharArray()), 0, sSizeField.Length)
        ' Write Filesize
        Using fs As FileStream = fi.OpenRead
            ' A VB array declaration gives the upper bound, so this buffer holds 4097 bytes and
            ' each read asks for up to that many.
            Dim arrBuffer(4096) As Byte
            Dim lBytesRead As Integer
            Do
                lBytesRead = fs.Read(arrBuffer, 0, arrBuffer.Length)
                Compress.Write(arrBuffer, 0, lBytesRead)
                ' The hash output is copied into the same buffer region, which already holds those
                ' bytes, so the data written to Compress is not affected.
                myMd5Algorithm.TransformBlock(arrBuffer, 0, lBytesRead, arrBuffer, 0)

                progress.Progress()
                ' In VB a block variable without an initializer keeps its value across loop
                ' iterations, so the event fires only when the percentage changes. It starts at 0
                ' on each call.
                Dim nLastPercentage As Integer
                If (nLastPercentage <> progress.Percentage) Then
                    RaiseEvent BackupProgess(progress.Percentage, bCancel)

                    nLastPercentage = progress.Percentage
                End If
            Loop While (lBytesRead > 0 And Not bCancel)
            ' At a normal end lBytesRead is 0, so this call adds no bytes and only finishes the
            ' hash.
            myMd5Algorithm.TransformFinalBlock(arrBuffer, 0, lBytesRead)
            ' These 16 bytes directly follow the content. ExtractFileFromArchive compares them
            ' with the MD5 of the file it writes.
            Compress.Write(myMd5Algorithm.Hash, 0, myMd5Algorithm.Hash.Length)
        End Using
    End Sub

#End Region

#Region "Extraction"

    ''' <summary>
    ''' Delegates to the four-argument overload with an empty password.
    ''' </summary>
    Public Function ExtractZipFile(ByVal sPrefix As String, _
                                   ByVal sArchive As String, _
                                   ByVal sOutFolder As String) As String
        Return ExtractZipFile(sPrefix, sArchive, sOutFolder, "")
    End Function

    ''' <summary>
    ''' Recreates every entry in sOutFolder with sPrefix in front of its stored name. Returns the
    ''' stored name of the last entry, or an empty string when any entry fails its checks, a handler
    ''' cancels or an exception occurs. Files extracted before a failure stay in place.
    ''' </summary>
    Public Function ExtractZipFile(ByVal sPrefix As String, ByVal sArchive As String, _
                                   ByVal sOutFolder As String, _
                                   ByVal sPassword As String) As String
        Dim sResult As String = ""
        ' Return value
        Dim enc As ASCIIEncoding = New ASCIIEncoding
        Dim sFilename As String = ""
        Dim bCancel As Boolean = False
        Try
            Dim pData As ProgressData = New ProgressData()
            Dim fi As New FileInfo(sArchive)
            ' The progress maximum is taken from the compressed archive size, counted in 4096-byte
            ' blocks.
            pData.Maximum = fi.Length / 4096
            Using fs As FileStream = fi.OpenRead
                Using Decompress As New GZipStream(fs, CompressionMode.Decompress)
                    ' Upper bound 2 gives three bytes, the size of the file-count header.
                    Dim arrBuffer(2) As Byte
                    ReadFull(Decompress, arrBuffer, arrBuffer.Length)
                    ' Trim removes the padding, so "  5" gives 5. A header that is not a number
                    ' throws, and the result is an empty string.
                    Dim nNrOfFiles As Integer = Convert.ToInt32(enc.GetString(arrBuffer).Trim())
                    Dim i As Integer
                    For i = 0 To nNrOfFiles - 1
                        sFilename = ExtractFileFromArchive(sPrefix, Decompress, sOutFolder, pData, bCancel)

                        ' ExtractFileFromArchive can return early without reading an entry's
                        ' content. Going on would read that content as the next header, so the run
                        ' stops at the first failed entry.
                        If (String.IsNullOrEmpty(sFilename) Or bCancel) Then
                            sResult = ""
                            Exit For
                        End If
                        sResult = sFilename
                        If (Path.GetExtension(sResult).ToLower.Equals(".dat")) Then
                            sResult = Path.GetFileName(sResult)
                            ' Do not put database to a subdir
                        End If
                    Next
                End Using
            End Using
        Catch ex As Exception
            sResult = ""
        End Try

        Return sResult
    End Function

    ''' <summary>
    ''' Reads one entry (255-byte name, 10-byte hex size, content, 16-byte MD5) and writes the
    ''' content to sOutFolder under sPrefix plus the name. Returns the stored name without the
    ''' prefix, or an empty string when the target lies outside sOutFolder, already exists, or its
    ''' hash differs. A rooted name makes CombinePath throw, and the caller turns that into an empty
    ''' result.
    ''' </summary>
    Private Function ExtractFileFromArchive(ByVal sPrefix As String, _
                                            ByVal Decompress As GZipStream, _
                                            ByVal sOutFolder As String, _
                                            ByVal progress As ProgressData, _
                                            ByRef bCancel As Boolean) As String
        Dim enc As ASCIIEncoding = New ASCIIEncoding
        Dim arrFilename(254) As Byte
        ReadFull(Decompress, arrFilename, arrFilename.Length)
        Dim sFilename As String = enc.GetString(arrFilename).Trim()
        Dim arrFileSize(9) As Byte
        ReadFull(Decompress, arrFileSize, arrFileSize.Length)
        Dim sFileSize As String = enc.GetString(arrFileSize).Trim()
        ' Parsed in base 16: "      1388" is trimmed to "1388", which gives 5000.
        Dim nFilesize As Integer = Convert.ToInt32(sFileSize, 16)
        Dim btHash(15) As Byte
        Dim sOutFile As String = CombinePath(sOutFolder, sPrefix + sFilename)
        ' A name such as "..\x.txt" resolves outside sOutFolder and is refused before anything is
        ' created.
        If (Not IsInsideFolder(sOutFolder, sOutFile)) Then
            Return ""
        End If
        ' Existing files are never overwritten; the entry is refused instead.
        If (File.Exists(sOutFile)) Then
            Return ""
        End If
        Using fs As FileStream = File.Create(sOutFile)
            Dim arrBuffer(4096) As Byte
            ' Covers 0 to nFilesize inclusive in steps of 4097, and nChunkLen shrinks to what
            ' remains. For 5000 bytes the chunks are 4097 and 903. When the size is an exact
            ' multiple of 4097, the last pass asks for 0 bytes, which ReadFull returns at once.
            For lCount As Long = 0 To nFilesize Step arrBuffer.Length
                Dim nChunkLen As Integer = arrBuffer.Length
                If (nFilesize - lCount < arrBuffer.Length) Then
                    nChunkLen = nFilesize - lCount
                End If
                Dim nReadByte As Integer = ReadFull(Decompress, arrBuffer, nChunkLen)
                fs.Write(arrBuffer, 0, nReadByte)
                progress.Progress()
                ' Keeps its value across iterations, as in AddFileToArchive, so the event fires
                ' only when the percentage changes.
                Dim nLastPercentage As Integer
                If (nLastPercentage <> progress.Percentage) Then
                    RaiseEvent BackupProgess(progress.Percentage, bCancel)
                    nLastPercentage = progress.Percentage
                End If
                If (bCancel) Then
                    Exit For
                End If
            Next
            ReadFull(Decompress, btHash, btHash.Length)
        End Using
        ' Runs after the Using block has closed the output file, because GetMD5HashFromFile opens
        ' it again. A mismatch fails the entry but leaves the written file on disk. A cancelled
        ' entry skips the check, and the caller then stops on bCancel.
        If ((Not bCancel) AndAlso (Not SameHash(btHash, GetMD5HashFromFile(sOutFile)))) Then
            sFilename = ""
        End If

        Return sFilename
    End Function

    ''' <summary>
    ''' GZipStream.Read may return fewer bytes than asked before the stream ends, so this reads
    ''' until nCount bytes are in or the stream ends, and returns the bytes read.
    ''' </summary>
    Private Shared Function ReadFull(ByVal Decompress As GZipStream, ByVal arrBuffer() As Byte, ByVal nCount As Integer) As Integer
        Dim nTotal As Integer = 0
        Dim nRead As Integer
        Do
            nRead = Decompress.Read(arrBuffer, nTotal, nCount - nTotal)
            nTotal += nRead
        Loop While (nRead > 0 And nTotal < nCount)
        Return nTotal
    End Function

    ''' <summary>
    ''' Compares full paths, with a trailing separator added to the base, so "C:\out\a.txt" is
    ''' inside "C:\out" but "C:\output\a.txt" is not. Case is ignored. An empty folder means the
    ''' current directory, the same base Path.GetFullPath uses for a relative file path.
    ''' </summary>
    Private Shared Function IsInsideFolder(ByVal sFolder As String, ByVal sFile As String) As Boolean
        Dim sBase As String
        If (String.IsNullOrEmpty(sFolder)) Then
            sBase = Directory.GetCurrentDirectory()
        Else
            sBase = Path.GetFullPath(sFolder)
        End If
        If (Not sBase.EndsWith(Path.DirectorySeparatorChar.ToString())) Then
            sBase += Path.DirectorySeparatorChar
        End If
        Return Path.GetFullPath(sFile).StartsWith(sBase, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Writes two lower-case hex digits per byte, so 10 gives "0a" and a 16-byte MD5 gives 32
    ''' characters.
    ''' </summary>
    Private Function GetHashString(ByVal btHash() As Byte) As String
        Dim sBuilder As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim i As Integer

        ' Loop through each byte of the hashed data 
        ' and format each one as a hexadecimal string.
        For i = 0 To btHash.Length - 1
            sBuilder.Append(btHash(i).ToString("x2"))
        Next i
        Return sBuilder.ToString()
    End Function 'GetHashString

    ''' <summary>
    ''' Hashes the whole file from its start. The file is opened with FileMode.Open, so a missing
    ''' file throws.
    ''' </summary>
    Private Function GetMD5HashFromFile(ByVal fileName As String) As Byte()
        Dim file As System.IO.FileStream = New System.IO.FileStream(fileName, IO.FileMode.Open)

        Dim md5 As System.Security.Cryptography.MD5CryptoServiceProvider = New System.Security.Cryptography.MD5CryptoServiceProvider()
        Dim retVal() As Byte = md5.ComputeHash(file)
        file.Close()

        Return retVal
    End Function

    ''' <summary>
    ''' True only when both arrays have the same length and equal bytes at every position; the loop
    ''' stops at the first difference.
    ''' </summary>
    Private Function SameHash(ByVal btHash1() As Byte, ByVal btHash2() As Byte) As Boolean
        Dim bOk As Boolean = True
        If btHash1.Length <> btHash2.Length Then
            bOk = False
        Else
            For i As Integer = 0 To btHash1.Length - 1
                If btHash1(i) <> btHash2(i) Then
                    bOk = False
                    Exit For
                End If
            Next
        End If

        Return bOk
    End Function
#End Region


End Class
