Option Explicit On
Option Infer Off
Option Strict On

Imports System.Data

Imports System.IO
Imports System.IO.Compression

Imports System.Management

Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Imports LibraryGlobal.StringMgnt
Imports LibraryGlobal.ErrorListMgnt
Imports Library.Tool

Public Module CryptMgnt

    ''' <summary>
    ''' Holds only the shared CheckStrength scorer, so callers need no instance and nothing has to
    ''' be set up before scoring.
    ''' </summary>
    Public Class PasswordAdvisor

        ''' <summary>
        ''' Scores rise with strength from 0 to 6, so callers can compare them numerically, for
        ''' example score &gt;= Medium. Best shares the value 6 with VeryVeryStrong, so a score of 6
        ''' may print under either name.
        ''' </summary>
        Public Enum PasswordScore
            Blank = 0
            VeryWeak = 1
            Weak = 2
            Medium = 3
            Strong = 4
            VeryStrong = 5
            VeryVeryStrong = 6
            Best = VeryVeryStrong
        End Enum

        ''' <summary>
        ''' Builds an integer score and maps it onto PasswordScore. Empty or Nothing input gives
        ''' Blank, and one to three characters give VeryWeak before any pattern is tried. From four
        ''' characters on, the score starts at 1, gains 1 at six or more characters and 2 more at
        ''' twelve or more, then gains 1 for each class present: digit, lower-case letter,
        ''' upper-case letter and listed symbol. Any exception is logged and Blank is returned,
        ''' because score is only assigned at the end.
        ''' </summary>
        Public Shared Function CheckStrength(ByVal thePassword As String) As PasswordScore
            Dim score As PasswordScore = PasswordScore.Blank
            Try
                Dim newScore As Integer = 1
                ' Len returns 0 for Nothing, so a null password falls into the Blank case instead
                ' of throwing.
                Dim passwordLength As Integer = Len(thePassword)
                If (passwordLength < 1) Then
                    Return PasswordScore.Blank
                End If
                If (passwordLength < 4) Then
                    Return PasswordScore.VeryWeak
                End If
                ' The length bonuses add up: 4 or 5 characters add nothing, 6 to 11 add 1, and 12
                ' or more add 3 in total.
                If (passwordLength >= 6) Then
                    newScore += 1
                    If (passwordLength >= 12) Then
                        newScore += 2
                    End If
                End If
                If (Regex.IsMatch(thePassword, "\d+")) Then
                    newScore += 1
                End If
                If (Regex.IsMatch(thePassword, "[a-z]")) Then
                    newScore += 1
                End If
                If (Regex.IsMatch(thePassword, "[A-Z]")) Then
                    newScore += 1
                End If
                ' The commas inside the character class are members of the set too, so a comma in
                ' the password also earns this point.
                If (Regex.IsMatch(thePassword, "[!,@,#,$,%,^,&,*,?,_,~,-,£,(,)]")) Then
                    newScore += 1
                End If
                ' The raw total can reach 8 (1, plus 3 for length, plus 4 classes), so it is
                ' clamped to Best. Example: "Passw0rd!" has 9 characters and gets 1 + 1 for
                ' length, then digit, lower, upper and "!" for 6, VeryVeryStrong. "abcd" gets 1 +
                ' 1 for lower = 2, Weak.
                score = CType(Math.Min(newScore, PasswordScore.Best), PasswordScore)
            Catch ex As Exception
                AddError("CryptMgnt- checking password strenght operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Finally
            End Try
            Return score
        End Function
    End Class

#Region "DES Crypt Data"

    ''' <summary>
    ''' Triple DES string cipher. The constructor turns a text key into a fixed key and IV, and
    ''' EncryptData and DecryptData convert between UTF-16 text and Base64 ciphertext through one
    ''' shared provider. Only an instance built from the same key text can read what another
    ''' instance produced.
    ''' </summary>
    Public Class TripleDEScryptData
        Inherits LogEventManagement.ClassLogIt

        ''' <summary>
        ''' The provider is created before the Try, so it exists even when key setup fails. KeySize
        ''' defaults to 192 bits, so the key asks TruncateHash for 24 bytes, and BlockSize is 64
        ''' bits, so the IV asks for 8 bytes. The IV is hashed from an empty text, so it is the same
        ''' for every key.
        ''' </summary>
        Public Sub New(ByVal theKey As String, Optional ByVal traceActivity As Boolean = False)
            TripleDesProvider = New TripleDESCryptoServiceProvider()
            Try

                logActivity = traceActivity
                ' InfoLabel here is the inherited member being assigned, not the module constant
                ' of the same name, which cannot be assigned. It prefixes every message this
                ' instance logs.
                InfoLabel = XmlCrypt

                ' key must be 192 bits
                TripleDesProvider.Key = TruncateHash(ReplaceExtraChar(theKey, "_"), TripleDesProvider.KeySize \ 8) ' truncate or expand key if necessary
                ' triple DES requires 128bit initialization vector.
                TripleDesProvider.IV = TruncateHash("", TripleDesProvider.BlockSize \ 8) ' we don't need an initialization vector, so we'll use a dummy.

            Catch ex As Exception
                ' Reached when either assignment throws, for example when a one-byte array comes
                ' back from a failed TruncateHash. The error is only logged, so the instance still
                ' exists but keeps a provider key that was not derived from theKey.
                AddError(InfoLabel + "- building new object operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub

        ' obtains the hash "key" to be used with TripleDES. 
        Private Function TruncateHash(ByVal theKey As String, ByVal keyLength As Integer) As Byte()
            ' Starts as a one-byte array, and that is what is returned if hashing throws.
            Dim hashedKey(0 To 0) As Byte
            Try
                Dim sha1Provider As New SHA1CryptoServiceProvider ' we'll use SHA-1 to hash our message. SHA-1 produces a 160 bit output.
                If (sha1Provider IsNot Nothing) Then
                    ' ReplaceExtraChar runs here again, so the constructor's key text passes
                    ' through it twice before being turned into UTF-16 bytes for hashing.
                    Dim keyAsBytes As Byte() = System.Text.Encoding.Unicode.GetBytes(ReplaceExtraChar(theKey, "_"))
                    hashedKey = sha1Provider.ComputeHash(keyAsBytes)
                    ' SHA-1 yields 20 bytes, and ReDim Preserve keeps the first keyLength of them,
                    ' filling any extra slots with zeros. Example: keyLength 24 keeps all 20 and
                    ' appends 4 zero bytes; keyLength 8 keeps only the first 8.
                    ReDim Preserve hashedKey(keyLength - 1)
                End If

            Catch ex As Exception
                AddError(InfoLabel + "- truncating hash operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
            Return hashedKey
        End Function


        ''' <summary>
        ''' Encrypts text with the provider's key and IV and returns Base64, or Nothing after
        ''' logging when anything fails. Its output is meant for DecryptData on an instance built
        ''' from the same key text.
        ''' </summary>
        Public Function EncryptData(ByVal textToCrypt As String) As String
            Dim EncryptDataReturn As String = Nothing
            Try
                ' Unicode here is UTF-16, two bytes per ordinary character. A Nothing argument
                ' makes GetBytes throw, which is logged, and Nothing is returned.
                Dim buffer() As Byte = System.Text.Encoding.Unicode.GetBytes(textToCrypt)
                Dim myMemoryStream As System.IO.MemoryStream = New System.IO.MemoryStream
                If (myMemoryStream IsNot Nothing) Then
                    Dim myCryptoStream As System.Security.Cryptography.CryptoStream
                    myCryptoStream = New System.Security.Cryptography.CryptoStream(myMemoryStream, TripleDesProvider.CreateEncryptor, System.Security.Cryptography.CryptoStreamMode.Write)
                    If (myCryptoStream IsNot Nothing) Then
                        myCryptoStream.Write(buffer, 0, buffer.Length)
                        ' FlushFinalBlock pads and writes the last block; it must run before
                        ' ToArray, or the last block would be missing from the result. Example:
                        ' "AB" is 4 bytes, padded to one 8-byte block, which gives 12 Base64
                        ' characters.
                        myCryptoStream.FlushFinalBlock()
                        EncryptDataReturn = System.Convert.ToBase64String(myMemoryStream.ToArray)
                    Else
                        AddError(InfoLabel + "- unable to allocate crypt stream.", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    End If
                Else
                    AddError(InfoLabel + "- unable to allocate memory stream.", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                End If

            Catch ex As Exception
                AddError(InfoLabel + "- crypting DES data operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
            Return EncryptDataReturn
        End Function

        ''' <summary>
        ''' Reverses EncryptData: Base64 in, UTF-16 text out. Nothing is returned, after logging,
        ''' when the input or key does not match.
        ''' </summary>
        Public Function DecryptData(ByVal textToDecrypt As String) As String

            Dim DecryptDataReturn As String = Nothing
            Try
                ' Text that is not valid Base64 throws FormatException here, which is logged.
                Dim buffer() As Byte = System.Convert.FromBase64String(textToDecrypt)
                Dim myMemoryStream As System.IO.MemoryStream = New System.IO.MemoryStream
                If (myMemoryStream IsNot Nothing) Then
                    Dim myCryptoStream As System.Security.Cryptography.CryptoStream
                    ' The decryptor is used in write mode: ciphertext is written in and plaintext
                    ' collects in the memory stream.
                    myCryptoStream = New System.Security.Cryptography.CryptoStream(myMemoryStream, TripleDesProvider.CreateDecryptor, System.Security.Cryptography.CryptoStreamMode.Write)
                    If (myCryptoStream IsNot Nothing) Then
                        myCryptoStream.Write(buffer, 0, buffer.Length)
                        ' FlushFinalBlock checks and strips the padding. With a different key this
                        ' usually throws CryptographicException, so the method logs and returns
                        ' Nothing instead of garbage.
                        myCryptoStream.FlushFinalBlock()
                        ' The bytes are decoded as UTF-16 to match the encoding EncryptData used.
                        DecryptDataReturn = System.Text.Encoding.Unicode.GetString(myMemoryStream.ToArray)
                    Else
                        AddError(InfoLabel + "- unable to allocate crypt stream.", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    End If
                Else
                    AddError(InfoLabel + "- unable to allocate memory stream.", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                End If

            Catch ex As Exception
                AddError(InfoLabel + "- decrypting DES data operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
            Return DecryptDataReturn
        End Function

        ''' <summary>
        ''' Holds the provider set up once by the constructor. EncryptData and DecryptData share it,
        ''' and each call creates a fresh transform from it.
        ''' </summary>
        Private _TripleDesProvider As TripleDESCryptoServiceProvider
        Private Property TripleDesProvider() As TripleDESCryptoServiceProvider
            Get
                Return _TripleDesProvider
            End Get
            Set(ByVal value As TripleDESCryptoServiceProvider)
                _TripleDesProvider = value
            End Set
        End Property
    End Class

#End Region

#Region "AES Crypt Data"

    ''' <summary>
    ''' Threshold on the length of the hex text: CryptStringAndSplit uses 8 groups above it and 4
    ''' groups at or below it.
    ''' </summary>
    Public Const MaxLenghtScriptKey As Integer = 32
    ''' <summary>
    ''' AES cipher with instance state. BuildingMainKey fills the 16-byte _SecretKey and _SecretIV
    ''' that every operation uses. CryptString stores its last ciphertext in _Text, which Text, Hex,
    ''' the parameterless UncryptString and CryptStringAndSplit read back, so those depend on a
    ''' prior CryptString or on a Text or Hex assignment.
    ''' </summary>
    Public Class AEScryptData
        Inherits LogEventManagement.ClassLogIt

#Region "Constructeurs"

        ''' <summary>
        ''' Unlike TripleDEScryptData, a failed key build is logged and then rethrown, so no
        ''' instance exists without a derived key. GenericCrypt and GenericUnCrypt catch that
        ''' exception.
        ''' </summary>
        Public Sub New(ByVal theKey As String, Optional ByVal useSHA256 As Boolean = False, Optional ByVal traceActivity As Boolean = False)
            Try

                logActivity = traceActivity
                InfoLabel = XmlCrypt

                ' BuildingMainKey returns False for an empty key text, which turns into the
                ' exception below.
                If Not (BuildingMainKey(theKey, useSHA256)) Then Throw New System.Exception("Building key operation failed.")

            Catch ex As Exception
                AddError(InfoLabel + "- new crypt object operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Public, so an existing instance can be rekeyed. The key and IV arrays are written only
        ''' after a hash has been computed. Every failure path returns False; only a completed
        ''' derivation returns True.
        ''' </summary>
        Public Function BuildingMainKey(ByVal strKey As String, Optional ByVal useSHA256 As Boolean = False) As Boolean
            BuildingMainKey = False
            Try
                ' Empty or Nothing key text jumps to ExitNow, which keeps the False set above.
                If (Len(strKey) > 0) Then
                    ' _UserKey keeps the ReplaceExtraChar form, but the hash below is taken from
                    ' the original strKey.
                    _UserKey = ReplaceExtraChar(strKey, "_")

                    ' The array is sized to the exact UTF-8 byte count, so GetBytes fills it
                    ' completely. For example, "é" takes 2 bytes.
                    Dim byteSource(Encoding.UTF8.GetByteCount(strKey) - 1) As Byte
                    Dim enc As New UTF8Encoding()
                    If (enc IsNot Nothing) Then
                        enc.GetBytes(strKey, 0, strKey.Length, byteSource, 0)
                        If (useSHA256) Then
                            Dim sha256Cry As New SHA256CryptoServiceProvider
                            If (sha256Cry IsNot Nothing) Then
                                Dim sha256Hash() As Byte = sha256Cry.ComputeHash(byteSource)

                                ' The key is the first 16 hash bytes and the IV is the same 16
                                ' bytes in reverse order. If the hash starts b0, b1, …, b15, the
                                ' key is b0…b15 and the IV is b15…b0. SHA-256's remaining 16 bytes
                                ' are not used.
                                For index As Integer = 0 To 15
                                    _SecretKey(index) = sha256Hash(index)
                                Next
                                For index As Integer = 15 To 0 Step -1
                                    _SecretIV(15 - index) = sha256Hash(index)
                                Next
                            Else
                                GoTo ExitNow
                            End If
                        Else
                            Dim sha1Cry As New SHA1CryptoServiceProvider
                            If (sha1Cry IsNot Nothing) Then
                                Dim sha1Hash() As Byte = sha1Cry.ComputeHash(byteSource)

                                ' Same layout with SHA-1: its 20-byte hash supplies the first 16
                                ' bytes, and its last 4 bytes are not used.
                                For index As Integer = 0 To 15
                                    _SecretKey(index) = sha1Hash(index)
                                Next
                                For index As Integer = 15 To 0 Step -1
                                    _SecretIV(15 - index) = sha1Hash(index)
                                Next
                            Else
                                GoTo ExitNow
                            End If
                        End If
                    Else
                        GoTo ExitNow
                    End If
                Else
                    GoTo ExitNow
                End If

                ' Reached only when every step succeeded; each failure path jumps past it with
                ' GoTo.
                Return True

            Catch ex As Exception
                AddError(InfoLabel + "- building key operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
' Both the GoTo paths and the Catch path end here, and the function returns the False assigned at
' its start.
ExitNow:
        End Function

#End Region

#Region "AES translating / File Crypt Uncrypt"

        ' *********************************************************************************
        '  Encrypts and Decrypts a file with AES methods.
        '  The key and initialization vector are derived from the key given to the constructor.
        '
        '------------------
        '------------------  Encryption Method  --->
        '
        '  inputFilename: filename to encrypt
        '  outputFilename: encrypted output
        '
        '------------------ Decryption Method   -->
        '
        '  inputFilename: filename ecrypted
        '  outputFilename: filename decrypted
        '
        Public Function CryptFile(ByVal inputFilename As String, _
                                  ByVal outputFilename As String) As Boolean
            ' Encrypts a whole file with the instance key and IV into outputFilename, replacing
            ' any existing file. Returns True only when all streams closed without an exception.
            CryptFile = False

            Try

                ' Both conditions are always evaluated. A missing input file or an empty output
                ' name returns False without logging anything.
                If File.Exists(inputFilename) And Len(outputFilename) > 0 Then
                    Dim myAes As New AesCryptoServiceProvider()
                    If (myAes IsNot Nothing) Then
                        ' AesCryptoServiceProvider defaults to CBC mode with PKCS7 padding, which
                        ' UncryptFile relies on when it creates its decryptor.
                        Dim transform As ICryptoTransform = myAes.CreateEncryptor(_SecretKey, _SecretIV)

                        ' The Using blocks nest so that encryptStream is disposed before outFs.
                        ' Disposing it writes the padded final block into outFs while outFs is
                        ' still open.
                        Using inFs As New FileStream(inputFilename, FileMode.Open, FileAccess.Read, FileShare.Read)
                            Using outFs As New FileStream(outputFilename, FileMode.Create, FileAccess.Write, FileShare.None)
                                Using encryptStream As New CryptoStream(outFs, transform, CryptoStreamMode.Write)
                                    ' The whole file is read into one array sized to its length,
                                    ' so a file larger than Integer.MaxValue bytes fails at CInt,
                                    ' and that failure is logged. An empty file gives an array
                                    ' with upper bound -1, which is an empty array.
                                    Dim bytearrayinput(CInt(inFs.Length - 1)) As Byte
                                    Dim bytesRead As Integer = 0
                                    bytesRead = inFs.Read(bytearrayinput, 0, CInt(inFs.Length))
                                    If bytesRead <> 0 Then
                                        encryptStream.Write(bytearrayinput, 0, bytesRead)
                                        ' Flush does not write the padded last block; that happens
                                        ' when the Using block ends. Example: a 20-byte file
                                        ' becomes 32 bytes, and an empty file becomes 16 bytes.
                                        encryptStream.Flush()
                                    End If
                                End Using
                            End Using
                        End Using
                        CryptFile = True
                    End If
                End If

            Catch ex As Exception
                AddError(InfoLabel + "- crypting file operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Decrypts a file written by CryptFile under the same key and IV into outputFilename,
        ''' replacing any existing file. Returns False after logging on failure.
        ''' </summary>
        Public Function UncryptFile(ByVal inputFilename As String, _
                                    ByVal outputFilename As String) As Boolean
            UncryptFile = False

            Try
                If File.Exists(inputFilename) And Len(outputFilename) > 0 Then
                    Dim myAes As New AesCryptoServiceProvider()
                    If (myAes IsNot Nothing) Then
                        myAes.Key = _SecretKey
                        myAes.IV = _SecretIV
                        Dim transform As ICryptoTransform = myAes.CreateDecryptor(_SecretKey, _SecretIV)

                        ' The output file is created or truncated before decryption starts. A
                        ' failed decryption, such as one with a different key, can therefore leave
                        ' an empty or partial output file even though False is returned.
                        Using inFs As New FileStream(inputFilename, FileMode.Open, FileAccess.Read, FileShare.Read)
                            Using decryptStream As New CryptoStream(inFs, transform, CryptoStreamMode.Read)
                                Using outFs As New FileStream(outputFilename, FileMode.Create, FileAccess.Write, FileShare.None)

                                    ' The buffer has Length + 1 slots. The plaintext is always
                                    ' shorter than the ciphertext by at least one padding byte, so
                                    ' it fits.
                                    Dim bytearrayinput(CInt(inFs.Length)) As Byte

                                    Dim bytesRead As Integer = 0
                                    ' One Read call asks for up to the ciphertext length. When a
                                    ' different key leaves the padding unreadable, a
                                    ' CryptographicException is raised and logged.
                                    bytesRead = decryptStream.Read(bytearrayinput, 0, CInt(inFs.Length))
                                    If bytesRead > 0 Then
                                        outFs.Write(bytearrayinput, 0, bytesRead)
                                        outFs.Flush()
                                    End If
                                End Using
                            End Using
                        End Using
                        UncryptFile = True
                    End If
                End If

            Catch ex As Exception
                AddError(InfoLabel + "- uncrypting file operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function


        ''' <summary>
        ''' Encrypts like CryptString but returns the ciphertext as dash-separated hex groups, which
        ''' UncryptSplittedString reads back. Returns Nothing when encryption fails.
        ''' </summary>
        Public Function CryptStringAndSplit(ByVal textToEncrypt As String) As String
            CryptStringAndSplit = Nothing
            Try
                ' CryptString is called for its side effect of storing the cipher bytes in _Text.
                ' Its Base64 result is only checked for length, and the grouped value comes from
                ' the Hex view of _Text.
                If (Len(CryptString(textToEncrypt)) > 0) Then
                    Dim theValue As String = Hex

                    Dim valueLength As Integer = Len(theValue)
                    Dim nb As Integer
                    ' Hex text longer than MaxLenghtScriptKey is cut into 8 groups; otherwise into
                    ' 4.
                    If (valueLength > MaxLenghtScriptKey) Then
                        nb = 8
                    Else
                        nb = 4
                    End If

                    ' CInt rounds halves to the nearest even number. For example, 36 / 8 = 4.5
                    ' gives a baseSplit of 4.
                    Dim baseSplit As Integer = CInt((valueLength / nb))

                    If (Len(theValue) < valueLength) Then
                        theValue &= StringChar("X", valueLength + 1 - Len(theValue))
                    End If
                    If (Len(theValue) < (baseSplit * nb)) Then
                        theValue &= StringChar("X", (baseSplit * nb) + 1 - Len(theValue))
                    End If
                    ' Remove cuts the text back to valueLength, so any X characters appended above
                    ' are dropped and only the hex characters remain.
                    theValue = theValue.Remove(valueLength, theValue.Length - valueLength)

                    For index As Integer = 1 To nb - 1
                        ' Each insert position adds index - 1 for the dashes already inserted.
                        ' Example: 64 characters give nb 8 and baseSplit 8, with dashes at 8, 17,
                        ' 26, 35, 44, 53 and 62, so eight groups of 8. With 36 characters and
                        ' baseSplit 4, seven groups of 4 are followed by a last group of 8.
                        theValue = theValue.Insert(baseSplit * index + (index - 1), "-")
                    Next

                    Return theValue
                End If

            Catch ex As Exception
                AddError(InfoLabel + "- splitting crypted value operation failed." + "|" + ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Encrypts text under the instance key and IV and returns Base64. It also keeps the raw
        ''' cipher bytes in _Text, replacing the previous value. Returns Nothing after logging on
        ''' failure.
        ''' </summary>
        Public Function CryptString(ByVal textToEncrypt As String) As String
            CryptString = Nothing
            Try
                Dim myAes As New AesCryptoServiceProvider()
                If (myAes IsNot Nothing) Then

                    Dim transform As ICryptoTransform = myAes.CreateEncryptor(_SecretKey, _SecretIV)

                    ' ReplaceCharToHtml runs before ASCII encoding. ASCII turns any character that
                    ' is still above 127 into '?', so such a character cannot come back unchanged.
                    ' UncryptString applies ReplaceHtmlChar on the way back.
                    Dim byteartext() As Byte = System.Text.ASCIIEncoding.ASCII.GetBytes(ReplaceCharToHtml(textToEncrypt).ToCharArray())
                    Dim msEncrypt As New MemoryStream()
                    If (msEncrypt IsNot Nothing) Then
                        Dim csEncrypt As New CryptoStream(msEncrypt, transform, CryptoStreamMode.Write)
                        If (csEncrypt IsNot Nothing) Then
                            csEncrypt.Write(byteartext, 0, byteartext.Length)
                            ' FlushFinalBlock adds the padding block before ToArray reads the
                            ' stream. Without it the last block would be missing.
                            csEncrypt.FlushFinalBlock()
                            _Text = msEncrypt.ToArray()
                            msEncrypt.Close()
                            csEncrypt.Close()

                            ' Output is whole 16-byte blocks. Example: 5 ASCII bytes become one
                            ' block and 24 Base64 characters, while exactly 16 bytes become 32
                            ' bytes and 44 characters, because a full padding block is added.
                            Return Convert.ToBase64String(_Text)
                        End If
                        If (msEncrypt IsNot Nothing) Then msEncrypt.Close()
                    End If
                End If

            Catch ex As Exception
                AddError(InfoLabel + "- crypting value operation failed." + "|" + ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function

#End Region

#Region "AES reading / DataTable Uncrypt"

        ''' <summary>
        ''' Decrypts the bytes held in _Text through the Text view. When nothing is stored, Text is
        ''' Nothing, so the overload fails on the Base64 conversion, logs it, and returns Nothing.
        ''' </summary>
        Public Function UncryptString() As String
            UncryptString = Nothing
            Try
                Return (UncryptString(Text, True))

            Catch ex As Exception
                AddError(InfoLabel + "- uncrypting internal value operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function

        ' *********************************************************************************
        '  Decrypts a Base64 string crypted with CryptString.
        Public Function UncryptString(ByVal textToUncrypt As String, _
                                      Optional ByVal pushError As Boolean = True) As String
            ' Returns the decrypted text, or Nothing on any failure. With pushError False the
            ' failure goes to logIt as two Information entries instead of AddError.
            UncryptString = Nothing
            Try

                Dim myAes As New AesCryptoServiceProvider()
                If (myAes IsNot Nothing) Then
                    ' Create a decryptor to perform the stream transform.
                    Dim transform As ICryptoTransform = myAes.CreateDecryptor(_SecretKey, _SecretIV)

                    ' Text that is not valid Base64 throws FormatException here, before any
                    ' decryption.
                    Dim cipherBytes As Byte() = System.Convert.FromBase64String(textToUncrypt)
                    ' The array is one byte longer than the ciphertext, and the plaintext is
                    ' always shorter, so the reads can never overrun it.
                    Dim outputTextArray(cipherBytes.Length) As Byte
                    Dim msDecrypt As New MemoryStream(cipherBytes)
                    If (msDecrypt IsNot Nothing) Then
                        Dim csDecrypt As New CryptoStream(msDecrypt, transform, CryptoStreamMode.Read)
                        If (csDecrypt IsNot Nothing) Then
                            Dim bytesRead As Integer = 0
                            Dim chunkRead As Integer
                            ' Reading repeats until Read returns 0. The final read turns the last
                            ' block into plaintext and removes the padding, and a padding error
                            ' with a wrong key throws here.
                            Do
                                chunkRead = csDecrypt.Read(outputTextArray, bytesRead, outputTextArray.Length - bytesRead)
                                bytesRead += chunkRead
                            Loop While chunkRead > 0
                            msDecrypt.Close()
                            csDecrypt.Close()

                            ' Only the first bytesRead bytes are decoded, so the unused zero tail
                            ' of the array is not part of the text.
                            Return ReplaceHtmlChar(System.Text.ASCIIEncoding.ASCII.GetString(outputTextArray, 0, bytesRead))
                        End If
                    End If
                End If

            Catch ex As Exception
                If (pushError) Then
                    AddError(InfoLabel + "- uncrypting value operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Else
                    logIt(" #ERROR: " + "Uncrypting value operation failed.", False, False, EventLogEntryType.Information)
                    logIt(" #ERROR: " + ex.Message, False, False, EventLogEntryType.Information)
                End If
            End Try
        End Function

        ''' <summary>
        ''' Reverses CryptStringAndSplit: strips the dashes, turns the hex back into bytes,
        ''' re-encodes them as Base64 and decrypts through UncryptString. Returns Nothing for empty
        ''' input or when FromHex gives Nothing.
        ''' </summary>
        Public Function UncryptSplittedString(ByVal textToUncrypt As String, _
                                              Optional ByVal pushError As Boolean = True) As String
            UncryptSplittedString = Nothing
            Try

                If Len(textToUncrypt) > 0 Then

                    ' Every dash is removed, so the group sizes used when splitting do not matter
                    ' here.
                    textToUncrypt = textToUncrypt.Replace("-", "")
                    If Len(textToUncrypt) > 0 Then

                        Dim ba As Byte() = FromHex(textToUncrypt)

                        If ba IsNot Nothing Then
                            ' The bytes are re-encoded as Base64 only so that the Base64-based
                            ' overload can be reused, and pushError is passed on to it.
                            Return (UncryptString(System.Convert.ToBase64String(ba), pushError))
                        End If
                    End If
                End If

            Catch ex As Exception
                If (pushError) Then
                    AddError(InfoLabel + "- uncrypting splitted value operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Else
                    logIt(" #ERROR: " + "Uncrypting splitted value operation failed.", False, False, EventLogEntryType.Information)
                    logIt(" #ERROR: " + ex.Message, False, False, EventLogEntryType.Information)
                End If
            End Try
        End Function

#End Region

#Region "Declarations AES"

        ''' <summary>
        ''' Base64 view of _Text. The getter returns Nothing when nothing is stored. The setter
        ''' decodes Base64, so Nothing or invalid text throws to the caller, because nothing here
        ''' catches it.
        ''' </summary>
        Public Property Text() As String
            Get
                If (_Text Is Nothing) Then
                    Text = Nothing
                Else
                    Text = System.Convert.ToBase64String(_Text)
                End If
            End Get
            Set(ByVal Value As String)
                _Text = System.Convert.FromBase64String(Value)
            End Set
        End Property

        ''' <summary>
        ''' Hex view of the same _Text bytes that Text exposes. Setting it replaces the stored
        ''' ciphertext for a later parameterless UncryptString.
        ''' </summary>
        Public Property Hex() As String
            Get
                Return ToHex(_Text)
            End Get
            Set(ByVal Value As String)
                _Text = FromHex(Value)
            End Set
        End Property

        Private _UserKey As String = Nothing
        Private _Text As Byte() = Nothing
        ''' <summary>
        ''' Returns the live array, so changing its contents or assigning a new array changes the
        ''' key for every later operation. AES accepts 16, 24 or 32 bytes.
        ''' </summary>
        Public Property Key() As Byte()
            Get
                Return _SecretKey
            End Get
            Set(ByVal value As Byte())
                _SecretKey = value
            End Set
        End Property
        ''' <summary>
        ''' Like Key, this hands out the live array. AES needs exactly 16 bytes here.
        ''' </summary>
        Public Property IV() As Byte()
            Get
                Return _SecretIV
            End Get
            Set(ByVal value As Byte())
                _SecretIV = value
            End Set
        End Property

        ''' <summary>
        ''' Sixteen bytes each, so 128-bit AES unless replaced through Key. BuildingMainKey
        ''' overwrites them in place.
        ''' </summary>
        Private _SecretKey(15) As Byte
        Private _SecretIV(15) As Byte

#End Region
    End Class

#End Region

#Region "Declarations"

    ''' <summary>
    ''' Assigned to the inherited InfoLabel by both class constructors.
    ''' </summary>
    Private Const XmlCrypt As String = "Crypt"
    ''' <summary>
    ''' Used as the log source by the module-level WriteTheLog calls. Inside the nested classes the
    ''' inherited InfoLabel is used instead.
    ''' </summary>
    Private Const InfoLabel As String = "CryptMgnt"

    ''' <summary>
    ''' Split on "|" into single upper-case letters. RandomConsonant accepts a random code only when
    ''' it equals one of their Asc values; there are 20 letters.
    ''' </summary>
    Private Const ConsonantTable As String = "B|C|D|F|G|H|J|K|L|M|N|P|Q|R|S|T|V|W|X|Z"
    ''' <summary>
    ''' Six single letters, including Y, used the same way by RandomVowel.
    ''' </summary>
    Private Const VowelTable As String = "A|E|I|O|U|Y"


#End Region

#Region "Random password / pseudo builder"

#Region "Random Methods"

    ''' <summary>
    ''' Returns the decimal character codes of nbChar distinct consonants joined together, for
    ''' example "66" for B. With nbChar above 1 the codes run together, so B and F give "6670".
    ''' Callers here pass only 1 and read the result back with Chr(CInt(...)). nbChar must lie
    ''' between 1 and 20.
    ''' </summary>
    Private Function RandomConsonant(Optional ByVal nbChar As Integer = 1) As String

        RandomConsonant = Nothing
        Try

            LogEventManagement.WriteTheLog("Random consonant: " + CStr(nbChar), InfoLabel, False, False, EventLogEntryType.Information, False)

            Dim blnUsed(25) As Integer
            Dim lngRandom As Integer
            Dim Counter As Integer
            Dim MaxCounter As Integer

            Dim ArrayCons() As String
            Dim NbCons As Integer

            Do
                ' Int(26 * Rnd() + 65) gives codes 65 to 90, the upper-case letters. Rnd is seeded
                ' by VBMath.Randomize in GetPseudonyme.
                lngRandom = CInt(Int(26 * Rnd() + 65))
                ' Rejects a code already chosen in this call, so the letters within one call are
                ' distinct.
                For Counter = 1 To MaxCounter
                    If blnUsed(Counter) = lngRandom Then
                        Exit For
                    End If
                Next
                If (Counter > MaxCounter) Then
                    ArrayCons = Split(ConsonantTable, "|")
                    NbCons = UBound(ArrayCons)

                    For Counter = 0 To NbCons
                        If lngRandom = Asc(ArrayCons(Counter)) Then
                            MaxCounter = MaxCounter + 1
                            blnUsed(MaxCounter) = lngRandom
                            Exit For
                        End If
                    Next
                End If

            Loop Until MaxCounter = nbChar

            ' Joins the chosen codes as decimal text in the order they were drawn.
            For Counter = 1 To nbChar
                RandomConsonant += CStr(blnUsed(Counter))
            Next

        Catch ex As Exception
            AddError("CryptMgnt- generating random vowel string operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Same scheme as RandomConsonant but limited to VowelTable's letters, so nbChar must lie
    ''' between 1 and 6.
    ''' </summary>
    Private Function RandomVowel(Optional ByVal nbChar As Integer = 1) As String
        RandomVowel = Nothing
        Try

            LogEventManagement.WriteTheLog("Random vowel: " + CStr(nbChar), InfoLabel, False, False, EventLogEntryType.Information, False)

            Dim blnUsed(25) As Integer
            Dim lngRandom As Integer
            Dim Counter As Integer
            Dim MaxCounter As Integer

            Dim ArrayVowels() As String
            Dim NbVowels As Integer

            Do
                lngRandom = CInt(Int(26 * Rnd() + 65))

                For Counter = 1 To MaxCounter
                    If blnUsed(Counter) = lngRandom Then
                        Exit For
                    End If
                Next
                If (Counter > MaxCounter) Then
                    ArrayVowels = Split(VowelTable, "|")
                    NbVowels = UBound(ArrayVowels)
                    ' There is no Exit For here, but a code can equal at most one vowel, so the
                    ' count grows by one at most per draw.
                    For Counter = 0 To NbVowels
                        If lngRandom = Asc(ArrayVowels(Counter)) Then
                            MaxCounter = MaxCounter + 1
                            blnUsed(MaxCounter) = lngRandom
                        End If
                    Next
                End If
            Loop Until MaxCounter = nbChar

            For Counter = 1 To nbChar
                RandomVowel += CStr(blnUsed(Counter))
            Next

        Catch ex As Exception
            AddError("CryptMgnt- generating random vowel string operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

#End Region

    ' *********************************************************************************
    '  Generating password
    Public Function GetPassword(Optional ByVal nbCharacter As Integer = 6, _
                                Optional ByVal nbNumber As Integer = 5) As String

        ' Builds nbCharacter characters drawn from strSequence, randomly upper-casing some, then
        ' inserts nbNumber digits at random positions. The result has nbCharacter + nbNumber
        ' characters, and Nothing when both counts are zero or negative.
        GetPassword = Nothing
        Try
            LogEventManagement.WriteTheLog("Build new random password: " + CStr(nbCharacter) + "/" + CStr(nbNumber), InfoLabel, False, False, EventLogEntryType.Information, False)
            Dim Counter As Integer
            Dim lngPosition As Integer

            Dim strSequence As String
            Dim strChar As String
            Dim intNumber As Integer

            '-- The string of characters to be used in the password.
            '-- Note: Ensure the seed has an even number of characters.
            strSequence = "stuv=&wxyz$_lmnopqr-!abcdef?#ghijk"

            If (nbCharacter > 0) Or (nbNumber > 0) Then
                For Counter = 1 To nbCharacter
                    ' RandomNumber(Len) gives 0 to Len - 1, and the + 1 converts it to Mid$'s
                    ' 1-based position, so every character of the sequence can be picked.
                    strChar = Mid$(strSequence, 1 + RandomNumber(Len(strSequence)), 1)
                    'randomly convert character to UPPER CASE
                    If RandomNumber(5) + 1 > 3 Then
                        ' RandomNumber(5) + 1 ranges from 1 to 5, so the upper-case branch is
                        ' taken for 4 and 5, two times in five. UCase leaves symbols unchanged.
                        GetPassword = GetPassword & UCase(strChar)
                    Else
                        GetPassword = GetPassword & strChar
                    End If
                Next

                For Counter = 1 To nbNumber
                    ' RandomNumber(9) gives the digits 0 to 8.
                    intNumber = RandomNumber(9)
                    ' The position ranges over 0 to Len - 1, so the digit goes in front of an
                    ' existing character. Example: "abc" with position 2 and digit 7 becomes
                    ' "ab7c". When the text is still empty, the position is 0.
                    lngPosition = RandomNumber(Len(GetPassword))
                    If lngPosition >= 0 And lngPosition <= Len(GetPassword) Then
                        GetPassword = Left$(GetPassword, lngPosition) & CStr(intNumber) & _
                        Right$(GetPassword, Len(GetPassword) - lngPosition)
                    Else
                        GetPassword = GetPassword & CStr(intNumber)
                    End If
                Next
            End If

        Catch ex As Exception
            AddError("CryptMgnt- building random password operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ' *********************************************************************************
    '  Generating pseudonyme
    Public Function GetPseudonyme(Optional ByVal nbSyll As Integer = 3, _
                                  Optional ByVal startVowel As Boolean = False) As String

        ' Builds a pronounceable name whose first letter is upper case and the rest lower case.
        ' With startVowel False the pattern is consonant, then nbSyll consonant-vowel pairs, then
        ' a closing consonant, so 3 gives 8 letters such as "Brakopil". With startVowel True it is
        ' vowel, vowel, then nbSyll - 1 consonant-vowel pairs, so 3 gives 6 letters such as
        ' "Aeboki".
        GetPseudonyme = Nothing
        Try
            LogEventManagement.WriteTheLog("Get new login: " + CStr(nbSyll) + "/" + CStr(startVowel), InfoLabel, False, False, EventLogEntryType.Information, False)
            Dim strPseudo As String = Nothing
            Dim strDemarr As String

            Dim i As Integer, bolVoy As Boolean

            ' The VBMath qualifier is needed because this module's own private Randomize function
            ' would otherwise be called instead of the runtime seeder that Rnd uses.
            VBMath.Randomize() 'Initialisation
            If Not startVowel Then
                ' Each helper returns one character code as text, which Chr(CInt(...)) turns back
                ' into the letter.
                strDemarr = Chr(CInt(RandomConsonant()))
                bolVoy = True
            Else
                strDemarr = Chr(CInt(RandomVowel()))
                bolVoy = False
            End If

            'A partir de là, on veillera a ce qu'un consonne soit
            'toujours suivi d'une voyelle & réciproquement
            For i = 1 To nbSyll
                ' Only a vowel start reaches this branch. It adds a vowel and, except on the last
                ' syllable, a consonant, so the name ends on a vowel.
                If Not bolVoy Then
                    bolVoy = False
                    strPseudo = strPseudo & LCase(Chr(CInt(RandomVowel())))
                    If i = nbSyll Then
                        If (Not startVowel) Then
                            strPseudo = strPseudo & LCase(Chr(CInt(RandomConsonant())))
                        End If
                    Else
                        strPseudo = strPseudo & LCase(Chr(CInt(RandomConsonant())))
                    End If
                Else
                    ' A consonant start stays in this branch for every syllable and adds a
                    ' consonant and then a vowel each time.
                    bolVoy = True
                    strPseudo = strPseudo & LCase(Chr(CInt(RandomConsonant())))
                    strPseudo = strPseudo & LCase(Chr(CInt(RandomVowel())))
                End If
            Next i

            ' Only a consonant start gets here with bolVoy True, which adds the closing consonant.
            If bolVoy And Not startVowel Then
                strPseudo = strPseudo & LCase(Chr(CInt(RandomConsonant())))
            End If

            GetPseudonyme = strDemarr & strPseudo

        Catch ex As Exception
            AddError("CryptMgnt- generating pseudo operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Returns a uniformly distributed integer from 0 to maxExclusive - 1 using the cryptographic
    ''' generator, and 0 when maxExclusive is 1 or less.
    ''' </summary>
    Private Function RandomNumber(ByVal maxExclusive As Integer) As Integer
        If maxExclusive <= 1 Then Return 0
        Dim buffer(3) As Byte
        ' limit is the largest multiple of maxExclusive that fits, and values at or above it are
        ' redrawn so that every remainder is equally likely. Example: with 10, limit is
        ' 4294967290, so only the six values 4294967290 to 4294967295 are redrawn.
        Dim limit As UInteger = UInteger.MaxValue - (UInteger.MaxValue Mod CUInt(maxExclusive))
        Dim value As UInteger
        Using rng As New RNGCryptoServiceProvider()
            Do
                rng.GetBytes(buffer)
                value = BitConverter.ToUInt32(buffer, 0)
            Loop While value >= limit
        End Using
        Return CInt(value Mod CUInt(maxExclusive))
    End Function

    ''' <summary>
    ''' Returns a 10-character string of letters and digits taken from cryptographic random bytes.
    ''' The GetPseudonyme call to VBMath.Randomize does not reach it.
    ''' </summary>
    Private Function Randomize() As String
        Randomize = Nothing
        Try
            LogEventManagement.WriteTheLog("Internal randomize...", InfoLabel, False, False, EventLogEntryType.Information, False)

            Dim oneValue As Byte
            Dim nRandomValueIndex As Integer = 0
            Dim arrnRandomValue As Array = Array.CreateInstance(GetType(Byte), 10)
            Dim nSecretKey(1000) As Byte

            '=============================================
            '   Generate Secrect key
            Dim arrBase As New RNGCryptoServiceProvider
            ' 1001 random bytes are drawn, and the loop keeps the first 10 that fall in the
            ' accepted ranges.
            arrBase.GetBytes(nSecretKey)
            '--- Loop to find ASCI value of "0","A","Z" 
            '--- that exist is nRandomIndex
            For Each oneSecretKey As Byte In nSecretKey
                If nRandomValueIndex < 10 Then
                    oneValue = oneSecretKey

                    ' The bounds are exclusive, so the accepted codes are 49 to 57 (digits 1 to
                    ' 9), 65 to 90 and 97 to 122. A byte of 48 is skipped.
                    If CDbl(oneValue.ToString("d")) > 48 And CDbl(oneValue.ToString("d")) < 58 Then
                        arrnRandomValue.SetValue(oneValue, nRandomValueIndex)
                        nRandomValueIndex += 1
                    ElseIf CDbl(oneValue.ToString("d")) > 64 And CDbl(oneValue.ToString("d")) < 91 Then
                        arrnRandomValue.SetValue(oneValue, nRandomValueIndex)
                        nRandomValueIndex += 1
                    ElseIf CDbl(oneValue.ToString("d")) > 96 And CDbl(oneValue.ToString("d")) < 123 Then
                        arrnRandomValue.SetValue(oneValue, nRandomValueIndex)
                        nRandomValueIndex += 1
                    End If
                End If
            Next

            ' If fewer than 10 bytes qualified, the remaining array entries stay zero and appear
            ' as NUL characters in the string.
            Randomize = ASCIIEncoding.ASCII.GetString(CType(arrnRandomValue, Byte()))

        Catch ex As Exception
            AddError("CryptMgnt- rondomizing value operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function
#End Region

#Region "Hash Methods"

    ''' <summary>
    ''' Returns the RIPEMD-160 hash of a file as 40 upper-case hex characters, or Nothing when the
    ''' file is missing or reading fails.
    ''' </summary>
    Public Function GetHashFileRIPEMD160(ByVal theFile As String) As String
        GetHashFileRIPEMD160 = Nothing
        Dim fs As FileStream = Nothing
        Try
            If File.Exists(theFile) Then
                ' FileShare.ReadWrite lets the hash be taken while another process has the file
                ' open for writing.
                fs = New FileStream(theFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                If fs IsNot Nothing Then
                    Dim hashRIPEMD160 As New RIPEMD160Managed
                    If hashRIPEMD160 IsNot Nothing Then
                        ' BitConverter.ToString gives upper-case pairs joined by dashes, and
                        ' removing the dashes leaves plain hex.
                        Return (Replace(BitConverter.ToString(hashRIPEMD160.ComputeHash(fs)), "-", ""))
                    End If
                End If
            End If

        Catch ex As Exception
            AddError("CryptMgnt- getting RIPEMD160 hash value on file operation failed: " + ex.Message + "|" + theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' Finally closes the stream on every path, including the Return inside the Try.
            If fs IsNot Nothing Then fs.Close()
            fs = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same scheme as the RIPEMD-160 version, giving 128 upper-case hex characters.
    ''' </summary>
    Public Function GetHashFileSHA512(ByVal theFile As String) As String
        GetHashFileSHA512 = Nothing
        Dim fs As FileStream = Nothing
        Try
            If File.Exists(theFile) Then
                fs = New FileStream(theFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                If fs IsNot Nothing Then
                    Dim hashSHA512 As New SHA512Managed
                    If hashSHA512 IsNot Nothing Then
                        Return (Replace(BitConverter.ToString(hashSHA512.ComputeHash(fs)), "-", ""))
                    End If
                End If
            End If

        Catch ex As Exception
            AddError("CryptMgnt- getting SHA512 hash value on file operation failed: " + ex.Message + "|" + theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            If fs IsNot Nothing Then fs.Close()
            fs = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same scheme, giving 64 upper-case hex characters.
    ''' </summary>
    Public Function GetHashFileSHA256(ByVal theFile As String) As String
        GetHashFileSHA256 = Nothing
        Dim fs As FileStream = Nothing
        Try
            If File.Exists(theFile) Then
                fs = New FileStream(theFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                If fs IsNot Nothing Then
                    Dim hashSHA256 As New SHA256Managed
                    If hashSHA256 IsNot Nothing Then
                        Return (Replace(BitConverter.ToString(hashSHA256.ComputeHash(fs)), "-", ""))
                    End If
                End If
            End If

        Catch ex As Exception
            AddError("CryptMgnt- getting SHA256 hash value on file operation failed: " + ex.Message + "|" + theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            If fs IsNot Nothing Then fs.Close()
            fs = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the SHA-1 hash as 40 upper-case hex characters. Unlike the other file hashes,
    ''' File.Open here requests no sharing, so it throws, logs and returns Nothing when another
    ''' handle holds the file.
    ''' </summary>
    Public Function GetHashFileSHA1(ByVal theFile As String) As String
        GetHashFileSHA1 = Nothing
        Dim fs As FileStream = Nothing
        Try
            If File.Exists(theFile) Then
                fs = File.Open(theFile, FileMode.Open, FileAccess.Read)
                If fs IsNot Nothing Then
                    Dim sha1Provider As New SHA1CryptoServiceProvider
                    Dim hash() As Byte = sha1Provider.ComputeHash(fs)
                    Dim hexaHash As String = Nothing
                    For Each byt As Byte In hash
                        ' ToString("X") gives a single digit below 16, so a "0" is prefixed to
                        ' keep two characters per byte.
                        If byt < 16 Then
                            hexaHash += "0" + byt.ToString("X")
                        Else
                            hexaHash += byt.ToString("X")
                        End If
                    Next
                    Return hexaHash
                End If
            End If

        Catch ex As Exception
            AddError("CryptMgnt- getting SHA1 hash value on file operation failed: " + ex.Message + "|" + theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            If fs IsNot Nothing Then fs.Close()
            fs = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Hashes the UTF-32 bytes of the text and joins each byte's decimal value without separators,
    ''' so bytes 5 and 171 give "5171" and the length varies from 20 to 60 digits. On any exception
    ''' the input text itself is returned, because the return value starts as theData.
    ''' </summary>
    Public Function GetHashDataSHA1(ByVal theData As String) As String
        GetHashDataSHA1 = theData
        Dim HashA As SHA1 = Nothing
        Try
            HashA = SHA1.Create()
            If HashA IsNot Nothing Then
                Dim HashValue As Byte() = HashA.ComputeHash(Encoding.UTF32.GetBytes(theData))
                Dim hash As New StringBuilder()
                For i As Integer = 0 To HashValue.Length - 1
                    hash.Append(HashValue(i).ToString())
                Next
                Return hash.ToString()
            End If

        Catch ex As Exception
            AddError("CryptMgnt- getting SHA1 hash value on data operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            HashA = Nothing
        End Try
    End Function

    Public Function GetHashFileMD5(ByVal theFile As String) As String
        GetHashFileMD5 = Nothing
        Dim fs As FileStream = Nothing
        Try
            If File.Exists(theFile) Then
                fs = New FileStream(theFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                If fs IsNot Nothing Then
                    Dim md5Provider As New MD5CryptoServiceProvider
                    Dim hash() As Byte = md5Provider.ComputeHash(fs)
                    Dim hexaHash As String = Nothing
                    For Each byt As Byte In hash
                        If byt < 16 Then
                            hexaHash += "0" + byt.ToString("X")
                        Else
                            hexaHash += byt.ToString("X")
                        End If
                    Next
                    Return hexaHash
                End If
            End If

        Catch ex As Exception
            AddError("CryptMgnt- getting MD5 hash value on file operation failed: " + ex.Message + "|" + theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            If fs IsNot Nothing Then fs.Close()
            fs = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same as GetHashDataSHA1 with MD5's 16 bytes, giving 16 to 48 decimal digits. It also returns
    ''' the input unchanged on failure.
    ''' </summary>
    Public Function GetHashDataMD5(ByVal theData As String) As String
        GetHashDataMD5 = theData
        Dim HashA As MD5 = Nothing
        Try
            HashA = MD5.Create()
            If HashA IsNot Nothing Then
                Dim HashValue As Byte() = HashA.ComputeHash(Encoding.UTF32.GetBytes(theData))
                Dim hash As New StringBuilder()
                For i As Integer = 0 To HashValue.Length - 1
                    hash.Append(HashValue(i).ToString())
                Next
                Return hash.ToString()
            End If

        Catch ex As Exception
            AddError("CryptMgnt- getting MD5 hash value on data operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            HashA = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Gives the usual 32-character lower-case hex MD5. The text is encoded with Encoding.Default,
    ''' the system code page, so non-ASCII characters can hash differently on machines with
    ''' different code pages.
    ''' </summary>
    Public Function GetHashWebMD5(ByVal theData As String) As String
        GetHashWebMD5 = theData
        Dim HashA As MD5 = Nothing
        Try
            HashA = MD5.Create()
            If HashA IsNot Nothing Then
                Dim HashValue As Byte() = HashA.ComputeHash(Encoding.Default.GetBytes(theData))
                Dim hash As New StringBuilder()
                For i As Integer = 0 To HashValue.Length - 1
                    hash.AppendFormat("{0:x2}", HashValue(i))
                Next
                Return hash.ToString()
            End If

        Catch ex As Exception
            AddError("CryptMgnt- getting Web MD5 hash value on data operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            HashA = Nothing
        End Try
    End Function

    Public Function GetCurrentMd5() As String
        GetCurrentMd5 = Nothing
        Dim theHashChecking As HashChecking = Nothing
        Try

            theHashChecking = New HashChecking
            ' The path is formed by joining ApplicationBase and ApplicationName directly, and the
            ' hashing is left to HashChecking.
            Dim currentMD5 As String = theHashChecking.GetMD5HashFromFile(AppDomain.CurrentDomain.SetupInformation.ApplicationBase + _
                                                                            AppDomain.CurrentDomain.SetupInformation.ApplicationName)
            ' Only a non-empty result is upper-cased; Nothing is passed back unchanged.
            If Len(currentMD5) > 0 Then currentMD5 = currentMD5.ToUpper
            Return (currentMD5)

        Catch ex As Exception
            AddError("CryptMgnt- getting curent Md5 program operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally

        End Try
    End Function
#End Region

#Region "Encrypt Data Set"

    ''' <summary>
    ''' Creates an AES object whose key and IV come from the password through Rfc2898DeriveBytes,
    ''' salted with the UTF-16 bytes of the label, or of Application.ProductName when no label is
    ''' given. Encrypt and decrypt must use the same password and label. A label under 4 characters
    ''' gives a salt under 8 bytes, which Rfc2898DeriveBytes rejects; the error is logged and
    ''' Nothing is returned.
    ''' </summary>
    Private Function GenericInitAES(ByVal password As String, _
                                    Optional ByVal theLabel As String = Nothing) As Aes
        GenericInitAES = Nothing
        Try

            Dim myLabel As String = Nothing
            If Len(theLabel) <= 0 Then
                myLabel = Application.ProductName
            Else
                myLabel = theLabel
            End If

            ' Create a new AesManaged.    
            Dim aesAlgorithm As New AesManaged()

            ' Create a Rfc2898DeriveBytes object and then create 
            ' a key and IV from the password and salt.
            Dim pdb As New Rfc2898DeriveBytes(password, Encoding.Unicode.GetBytes(myLabel))

            ' PKCS7 padding lets data of any length be encrypted and lets the decryptor detect a
            ' wrong password.
            aesAlgorithm.Padding = PaddingMode.PKCS7 ' use padding (fixes "Bad Data" crypto exception)
            ' KeySize is set before Key because setting KeySize discards the current key.
            aesAlgorithm.KeySize = 128 ' control size of the key
            ' The key and IV are the first and next 16 bytes of one derived stream, so swapping
            ' these two lines would swap the values and break files written earlier.
            aesAlgorithm.Key = pdb.GetBytes(16) ' what is the key?
            aesAlgorithm.IV = pdb.GetBytes(16) 'what is the initialization vector?

            ' Return result.
            Return aesAlgorithm

        Catch ex As Exception
            AddError("CryptMgnt- initializing generic AES value operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    Public Function EncryptDataSet(ByRef dataSet As DataSet, _
                                   ByVal password As String, _
                                   ByVal fileName As String, _
                                   Optional ByVal compressIt As Boolean = False, _
                                   Optional ByVal theLabel As String = Nothing) As Boolean

        ' Writes the DataSet as XML with its schema, optionally gzip-compressed, encrypted into
        ' fileName, replacing any existing file. Returns False after logging when an argument is
        ' missing or anything throws.
        EncryptDataSet = False
        Try

            Dim myLabel As String = Nothing
            If Len(theLabel) <= 0 Then
                myLabel = Application.ProductName
            Else
                myLabel = theLabel
            End If

            ' Check arguments.    
            If (dataSet Is Nothing) Or (String.IsNullOrEmpty(myLabel)) _
                Or (String.IsNullOrEmpty(password)) _
                Or (String.IsNullOrEmpty(fileName)) _
            Then
                ' Any missing argument is logged and False is returned before any file is touched.
                AddError("CryptMgnt- all arguments must be supplied to encrypt." + "|" + fileName, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If

            Using aesAlgorithm As Aes = GenericInitAES(password, myLabel)
                ' The file is created before the encryptor is requested, so if GenericInitAES
                ' returned Nothing, an empty file remains and the null access is logged as a
                ' failure.
                Using fsOut As New FileStream(fileName, FileMode.Create, FileAccess.ReadWrite, FileShare.None)
                    Using cs As New CryptoStream(fsOut, _
                                                 aesAlgorithm.CreateEncryptor(), _
                                                 CryptoStreamMode.Write)
                        If compressIt Then

                            ' ******************************
                            ' Compression Version
                            ' ******************************
                            Using zipStream As New GZipStream(cs, CompressionMode.Compress)
                                ' Data flows from XML into gzip, then the cipher, then the file.
                                ' WriteSchema stores the table layout so that DecryptDataSet can
                                ' rebuild it.
                                dataSet.WriteXml(zipStream, XmlWriteMode.WriteSchema)
                                zipStream.Flush()
                                ' Returning disposes the gzip stream first, which writes its
                                ' trailer into the crypto stream, and then the crypto stream,
                                ' which writes the final padded block. Flush alone does not
                                ' complete either.
                                Return True
                            End Using
                        Else

                            ' ******************************
                            ' NON-Compression Version
                            ' ******************************
                            dataSet.WriteXml(cs, XmlWriteMode.WriteSchema)
                            ' Without compression, the final block is written explicitly before
                            ' returning.
                            cs.FlushFinalBlock()
                            Return True
                        End If
                    End Using
                End Using
            End Using

        Catch ex As Exception
            AddError("CryptMgnt- encrypting DataSet operation failed: " + fileName + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

#End Region

#Region "Decrypt Data Set"

    ''' <summary>
    ''' Reads a file written by EncryptDataSet back into the caller's DataSet. The password, label
    ''' and isCompressed flag must match the values used when writing. Content already in the
    ''' DataSet is not cleared here. Returns False after logging on any failure, such as a wrong
    ''' password.
    ''' </summary>
    Public Function DecryptDataSet(ByRef dataset As DataSet, _
                                   ByVal password As String, _
                                   ByVal fileName As String, _
                                   Optional ByVal isCompressed As Boolean = False, _
                                   Optional ByVal theLabel As String = Nothing) As Boolean
        DecryptDataSet = False
        Try

            Dim myLabel As String = Nothing
            If Len(theLabel) <= 0 Then
                myLabel = Application.ProductName
            Else
                myLabel = theLabel
            End If

            ' Check arguments.    
            If (dataset Is Nothing) Or (String.IsNullOrEmpty(myLabel)) _
                Or (String.IsNullOrEmpty(password)) _
                Or (String.IsNullOrEmpty(fileName)) _
            Then
                AddError("CryptMgnt- all arguments must be supplied to decrypt." + "|" + fileName, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If

            ' Create a decrytor to perform the stream transform.
            Using aesAlgorithm As Aes = GenericInitAES(password, myLabel)
                Using fsIn As New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    Using cs As New CryptoStream(fsIn, aesAlgorithm.CreateDecryptor(), CryptoStreamMode.Read)
                        If isCompressed Then

                            ' ******************************
                            ' Compression Version
                            ' ******************************
                            Using zipStream As New GZipStream(cs, CompressionMode.Decompress)
                                ' ReadSchema applies the schema stored by WriteSchema, so the
                                ' tables are created from the file.
                                dataset.ReadXml(zipStream, XmlReadMode.ReadSchema)
                                Return True
                            End Using
                        Else

                            ' ******************************
                            ' NON-Compression Version
                            ' ******************************
                            dataset.ReadXml(cs, XmlReadMode.ReadSchema)
                            Return True
                        End If

                    End Using
                End Using
            End Using

        Catch ex As Exception
            AddError("CryptMgnt- decrypting DataSet operation failed: " + fileName + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

#End Region

#Region "AES Crypt"

    Public Function GenericCrypt(ByVal theValue As String, _
                                 Optional ByVal cryptValue As String = Nothing, _
                                 Optional ByVal useSHA256 As Boolean = False, _
                                 Optional ByVal traceActivity As Boolean = False, _
                                 Optional ByVal convertToUnicode As Boolean = False) As String
        ' The input is the initial return value, so empty input, or a key that cannot be built,
        ' gives back theValue unchanged. A failure inside CryptString instead returns Nothing.
        GenericCrypt = theValue
        Dim theCrypt As AEScryptData = Nothing
        Try

            ' The key text falls back to Application.ProductName, so GenericUnCrypt must see the
            ' same product name or an explicit key to read the value back.
            If (Len(theValue) > 0) Then

                'Write Password :
                If (Len(cryptValue) <= 0) Then cryptValue = Application.ProductName

                'crypt login value
                theCrypt = New AEScryptData(cryptValue, useSHA256, traceActivity)
                If (theCrypt IsNot Nothing) Then
                    Return (theCrypt.CryptString(theValue))
                End If
            End If


        Catch ex As Exception
            AddError("CryptMgnt- generic crypting value operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            theCrypt = Nothing
        End Try
    End Function

    Public Function GenericUnCrypt(ByVal theValue As String, _
                                   Optional ByVal cryptValue As String = Nothing, _
                                   Optional ByVal useSHA256 As Boolean = False, _
                                   Optional ByVal traceActivity As Boolean = False, _
                                   Optional ByVal convertToUnicode As Boolean = False) As String
        ' Mirrors GenericCrypt: empty input, or a key that cannot be built, returns theValue
        ' unchanged. The cryptValue and useSHA256 values must match those used when encrypting,
        ' and a decryption failure is logged by UncryptString and gives Nothing.
        GenericUnCrypt = theValue
        Dim theCrypt As AEScryptData = Nothing
        Try

            If (Len(theValue) > 0) Then

                'Write Crypt Code :
                If (Len(cryptValue) <= 0) Then cryptValue = Application.ProductName

                'crypt login value
                theCrypt = New AEScryptData(cryptValue, useSHA256, traceActivity)
                If (theCrypt IsNot Nothing) Then
                    Dim unc As String = theValue

                    ' pushError True sends a failure through AddError rather than the
                    ' Information-level logIt.
                    Return theCrypt.UncryptString(unc, True)
                End If
            End If

        Catch ex As Exception
            AddError("CryptMgnt- generic uncrypting value operation failed. " + CStr(useSHA256) + " " + CStr(convertToUnicode) + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            theCrypt = Nothing
        End Try
    End Function

#End Region

End Module
