' Provides string helpers: duration text to and from minutes, substring search and slicing, HTML
' entity encoding and decoding, punctuation replacement, culture-aware number, currency and
' file-size formatting, hex conversion, regex wrappers and fixed-size chunking. Outside
' StringUtility, each function wraps its work in Try/Catch, reports failures through
' ErrorListMgnt.AddError and returns a fallback (the input, a zero value or Nothing) instead of
' throwing, so callers must check the result rather than catch. The parsing helpers build on the
' simpler ones: StringToDecimal and StringToCurrency use StrIn, StrCount, StrRemoveLast and
' StrLast, StrBetween chains StrAfter into StrBefore, and IsLetter uses InStrRegex. Number text
' follows CultureInfo.CurrentCulture, and FormatFileSize also reads LanguageMgnt.currentLanguage.
Imports System.Web
Imports System.Text.RegularExpressions
Imports System.Security.Cryptography
Imports System.Globalization
Imports System.IO
Imports GoogleTranslator.PowerLanguageTool

Partial Public Module StringMgnt

    ''' <summary>
    ''' Given to every RegularExp instance as its InfoLabel in the constructor.
    ''' </summary>
    Private Const _InfoLabel = "StrMgnt"
    ''' <summary>
    ''' Returned by FormatDuration and MinutesToTime when there is no usable value.
    ''' </summary>
    Public Const cDefaultZeroDuration = "00:00"
    ''' <summary>
    ''' Returned by FormatDurationLong when there is no usable value.
    ''' </summary>
    Public Const cDefaultZeroDurationLong = "00:00:00"
    Public Const cDIESE = " #"
    Public Const cDIESE1 = " #1"
    Public Const cDIESE2 = " #2"
    Public Const cDIESE3 = " #3"
    Public Const c3POINTS = "..."
    Public Const cERROR = " #ERROR: "


#Region "Format"

    ''' <summary>
    ''' Normalizes "m:s" text into two fields of at least two digits each, using only the first two
    ''' colon-separated parts. When theTime is empty or Nothing, the current minute and second of
    ''' the clock are used instead. For example "5:7" gives "05:07", "123:4" gives "123:04" because
    ''' "#00" never truncates, and "1:2:3" gives "01:02". Text without a colon, or with a
    ''' non-numeric field that makes CInt throw, leaves the "00:00" default.
    ''' </summary>
    Public Function FormatDuration(Optional theTime As String = Nothing) As String

        Dim Duration As String = cDefaultZeroDuration
        Try

            Dim outStr As String = theTime
            If Len(outStr) <= 0 Then
                outStr = Now.Minute & ":" & Now.Second
            End If

            If InStr(outStr, ":") > 0 Then
                Duration = Format(CInt(Split(outStr, ":")(0)), "#00") & ":" & Format(CInt(Split(outStr, ":")(1)), "00")
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- formating duration value operation failed: " & theTime & "|" & ex.Message)
        End Try

        Return Duration

    End Function
    ''' <summary>
    ''' Same normalization with three fields, so "1:2:3" gives "01:02:03". Input without a colon,
    ''' including empty or Nothing, returns "00:00:00" without formatting anything. Input with only
    ''' two fields, such as "1:2", fails on the third Split index and also returns "00:00:00" after
    ''' logging.
    ''' </summary>
    Public Function FormatDurationLong(Optional theTime As String = Nothing) As String

        Dim Duration As String = cDefaultZeroDurationLong
        Try

            If InStr(theTime, ":") > 0 Then

                Dim outStr As String = If(Len(theTime) > 0, theTime, Now.Hour & ":" & Now.Minute & ":" & Now.Second)
                Duration = Format(CInt(Split(outStr, ":")(0)), "#00") & ":" & Format(CInt(Split(outStr, ":")(1)), "00") & ":" & Format(CInt(Split(outStr, ":")(2)), "00")

            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- formating duration long value operation failed: " & theTime & "|" & ex.Message)
        End Try

        Return Duration

    End Function
    ''' <summary>
    ''' Converts "h:mm" text into a total number of minutes and returns 0 when there is no colon or
    ''' a field is not numeric. A trimmed length of exactly 5 is read by fixed positions, so "01:30"
    ''' gives 1 * 60 + 30 = 90. Any other length is split on the colon, so "1:30" also gives 90 and
    ''' "123:05" gives 7385. MinutesToTime does the reverse.
    ''' </summary>
    Public Function TimeToMinutes(ByVal theTime As String) As Long

        TimeToMinutes = 0
        Try

            If InStr(theTime, ":") > 0 Then

                Select Case Len(Trim(theTime))
                    Case 0 : Exit Function
                    Case 5 : TimeToMinutes = CInt(theTime.Substring(0, 2)) * 60 + CInt(theTime.Substring(3, 2))
                    ' Extra fields are ignored, so "1:30:45" gives 90.
                    Case Else : TimeToMinutes = CInt(Split(theTime, ":")(0)) * 60 + CInt(Split(theTime, ":")(1))
                End Select

            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- converting time to minutes operation failed: " & theTime & "|" & ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Formats a minute count as "hh:mm" with no upper limit on hours: 135 gives "02:15" and 1500
    ''' gives "25:00". Zero and negative counts return "00:00". Int floors the Double quotient, so
    ''' the minutes part comes only from Mod 60.
    ''' </summary>
    Public Function MinutesToTime(ByVal theMinutes As Long) As String

        MinutesToTime = cDefaultZeroDuration
        Try
            If theMinutes > 0 Then
                MinutesToTime = Format(Int(theMinutes / 60), "#00") & ":" & Format(theMinutes Mod 60, "00")
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- converting minutes to time operation failed: " & CStr(theMinutes) & "|" & ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Returns True as soon as any entry of theSearchList occurs in theContentString and stops at
    ''' that first hit. It returns False for an empty content string, a Nothing list or no hit. A
    ''' positive firstChar limits the search to that many leading characters; Left returns the whole
    ''' string when firstChar is larger than the length. CompareMethod.Text already makes both
    ''' branches case-insensitive, and upperCase also upper-cases both sides first. An empty entry
    ''' counts as found, because InStr returns its start position for a zero-length search string.
    ''' </summary>
    Public Function StrIn(theContentString As String, theSearchList() As String, Optional upperCase As Boolean = False, Optional firstChar As Integer = -1) As Boolean

        StrIn = False
        Try

            If Len(theContentString) <= 0 Or theSearchList Is Nothing Then Exit Function

            Dim theStr As String = theContentString
            If firstChar > 0 Then
                theStr = Left(theContentString, firstChar)
            End If

            For Each theSearchString In theSearchList

                If Not upperCase Then

                    If InStr(theStr, theSearchString, CompareMethod.Text) > 0 Then
                        StrIn = True : Exit Function
                    End If

                Else

                    If InStr(theStr.ToUpper(), theSearchString.ToUpper(), CompareMethod.Text) > 0 Then
                        StrIn = True : Exit Function
                    End If

                End If

            Next

        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- checking string contains string of list operation failed: " & theContentString & "|" & ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Single-string form with the same firstChar and case rules, except that an empty or Nothing
    ''' search string returns False instead of matching.
    ''' </summary>
    Public Function StrIn(theContentString As String, theSearchString As String, Optional upperCase As Boolean = False, Optional firstChar As Integer = -1) As Boolean

        StrIn = False
        Try

            If Len(theContentString) <= 0 Or Len(theSearchString) <= 0 Then Exit Function

            Dim theStr As String = theContentString
            If firstChar > 0 Then
                theStr = Left(theContentString, firstChar)
            End If

            If Not upperCase Then

                If InStr(theStr, theSearchString, CompareMethod.Text) > 0 Then
                    StrIn = True
                End If

            Else

                If InStr(theStr.ToUpper(), theSearchString.ToUpper(), CompareMethod.Text) > 0 Then
                    StrIn = True
                End If

            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- checking string contains string operation failed: " & theContentString & "|" & ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Returns the text before the first occurrence of searchStr, or originalStr unchanged when it
    ''' does not occur; "key=value" with "=" gives "key".
    ''' </summary>
    Public Function StrBefore(originalStr As String, searchStr As String) As String

        StrBefore = originalStr
        Try
            If InStr(originalStr, searchStr) > 0 Then StrBefore = Left(originalStr, InStr(originalStr, searchStr) - 1)
        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- unable to get before string: " & originalStr & "|" & ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Returns the text after the first occurrence of searchStr, or originalStr when it is absent.
    ''' The number of characters kept is Len - position - Len(searchStr) + 1: for "key=value" with
    ''' "=" that is 9 - 4 - 1 + 1 = 5, giving "value".
    ''' </summary>
    Public Function StrAfter(originalStr As String, searchStr As String) As String

        StrAfter = originalStr
        Try
            If InStr(originalStr, searchStr) > 0 Then StrAfter = Right(originalStr, Len(originalStr) - InStr(originalStr, searchStr) - Len(searchStr) + 1)
        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- unable to get after string: " & originalStr & "|" & ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Returns the last piece after splitting on theSeparator. "a/b/c" gives "c", text without the
    ''' separator comes back whole, and a trailing separator as in "a/b/" gives an empty string.
    ''' Empty input is returned as it is.
    ''' </summary>
    Public Function StrLast(originalStr As String, theSeparator As String) As String

        StrLast = originalStr
        Try
            If Len(originalStr) > 0 Then
                With Split(originalStr, theSeparator)
                    StrLast = .GetValue(.Length - 1)
                End With
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- unable to get last string: " & theSeparator & "|" & ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Rebuilds the string from every piece except the last, rejoined with theSeparator, so "a/b/c"
    ''' gives "a/b". Text with no separator splits into one piece and is returned unchanged.
    ''' StringToDecimal pairs this with StrLast to split a number at its last decimal separator.
    ''' </summary>
    Public Function StrRemoveLast(originalStr As String, theSeparator As String) As String

        StrRemoveLast = originalStr
        Try

            If Len(originalStr) > 0 Then

                With Split(originalStr, theSeparator)

                    If .Length > 1 Then
                        StrRemoveLast = ""
                        For i = 0 To .Length - 2
                            StrRemoveLast += If(StrRemoveLast.Length > 0, theSeparator, "") & .GetValue(i)
                        Next
                    End If

                End With

            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- unable to remove last string: " & theSeparator & "|" & ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Extracts the text between the first searchStr1 and the next searchStr2 after it, so "[x]"
    ''' with "[" and "]" gives "x". Each helper returns its input when its marker is missing. A
    ''' missing searchStr1 therefore searches the whole string for searchStr2, and a missing
    ''' searchStr2 returns everything after searchStr1.
    ''' </summary>
    Public Function StrBetween(originalStr As String, searchStr1 As String, searchStr2 As String) As String

        StrBetween = originalStr
        Try
            StrBetween = StrBefore(StrAfter(originalStr, searchStr1), searchStr2)
        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- unable to get between string: " & originalStr & " - " & searchStr1 & "|" & ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Counts non-overlapping, case-insensitive occurrences. It repeatedly finds the last match
    ''' with InStrRev and cuts the string back to the text before that match. For "a,b,c" with ",",
    ''' a match at 4 leaves "a,b", a match at 2 leaves "a", then nothing matches, giving 2. Overlaps
    ''' count once from the right, so "aaa" with "aa" gives 1. Empty content gives 0.
    ''' </summary>
    Public Function StrCount(theContentString As String, theSearchString As String) As Integer

        StrCount = 0
        Try

            Dim i As Integer = 0
            Dim theStr As String = theContentString

            Do While Len(theStr) > 0

                If i > 0 Then
                    ' theStr is always a prefix of theContentString, so Left(theContentString, i -
                    ' 1) is the text before the match just found. A match at position 1 leaves an
                    ' empty string, which ends the loop.
                    theStr = Left(theContentString, i - 1)
                End If
                i = InStrRev(theStr, theSearchString, -1, CompareMethod.Text)

                If i > 0 Then
                    StrCount += 1
                Else
                    Exit Do
                End If

            Loop

        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- counting string in other string operation failed: " & theContentString & "|" & ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Returns everything before the last occurrence of removedStr, dropping that occurrence and
    ''' whatever follows it. "a-b-c" with "-" gives "a-b", and "path\" with "\" gives "path". The
    ''' Split pieces up to the second-to-last are rejoined with removedStr, and the last piece is
    ''' discarded. Text without removedStr is returned unchanged.
    ''' </summary>
    Public Function RemoveLastStr(theStr As String, removedStr As String) As String

        RemoveLastStr = theStr
        Try

            If InStr(theStr, removedStr) > 0 Then

                Dim aStr() As String = Split(theStr, removedStr)
                Dim newStr As String = Nothing

                If aStr.Length > 2 Then
                    For i = 0 To aStr.Length - 3
                        newStr += aStr(i) & removedStr
                    Next
                End If

                newStr += aStr(aStr.Length - 2)

                RemoveLastStr = newStr

            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- unable to remove last string: " & removedStr & "|" & ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' True only for a single ASCII letter; accented letters, digits and longer strings give False.
    ''' The leading 0 selects the InStrRegex overload that takes a start position.
    ''' </summary>
    Public Function IsLetter(theString As String) As Boolean

        IsLetter = False
        Try
            If Len(theString) = 1 AndAlso InStrRegex(0, theString, "[a-zA-Z]") <> -1 Then
                IsLetter = True
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- unable to test Letter: " & theString & "|" & ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Returns the zero-based index of the first regex match, unlike InStr, which is one-based. It
    ''' returns -1 when nothing matches, or when an invalid pattern or a Nothing targetContent makes
    ''' Regex throw and the error is logged. A new Regex is built on every call.
    ''' </summary>
    Public Function InStrRegex(targetContent As String, StrRegex As String, Optional theRegexOptions As RegexOptions = RegexOptions.None) As Integer

        InStrRegex = -1

        Dim theRegex As Regex = Nothing
        Try

            theRegex = New Regex(StrRegex, theRegexOptions)

            If theRegex.IsMatch(targetContent) = True Then
                InStrRegex = theRegex.Match(targetContent).Index
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- unable to search string from Regex: " & targetContent & "|" & ex.Message)
        Finally
            theRegex = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Same as the overload above, but the search begins at the zero-based position Start. The
    ''' returned index still counts from the start of targetContent, so searching "abcabc" for "b"
    ''' from 2 returns 4. A Start below 0 or past the end makes Regex throw, and the method returns
    ''' -1.
    ''' </summary>
    Public Function InStrRegex(Start As Integer, targetContent As String, StrRegex As String, Optional RegexOptions As RegexOptions = RegexOptions.None) As Integer

        InStrRegex = -1

        Dim theRegex As Regex = Nothing
        Try

            theRegex = New Regex(StrRegex, RegexOptions)
            If theRegex.IsMatch(targetContent, Start) = True Then
                InStrRegex = theRegex.Match(targetContent, Start).Index
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- unable to find string from Regex: " & Start & " - " & targetContent & "|" & ex.Message)
        Finally
            theRegex = Nothing
        End Try
    End Function

#End Region

#Region "Converter"

    'Encode string to HTML

    Public Function ReplaceCharToHtml(theString As String) As String

        ' Each Replace is an ordinal, case-sensitive pass over the whole string, so upper- and
        ' lower-case accented letters map to their own entities. Characters not in this list, the
        ' apostrophe included, pass through unchanged. A Nothing input fails on the first Replace
        ' and comes back as Nothing after logging.
        ReplaceCharToHtml = theString

        Try

            ' The ampersand has to be encoded first. Otherwise the "&" inside every entity added
            ' by the following lines would be encoded again, for example "<" would end up as
            ' "&amp;lt;".
            ReplaceCharToHtml = ReplaceCharToHtml.Replace(Chr(38), "&amp;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace(Chr(34), "&quot;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace(Chr(60), "&lt;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace(Chr(62), "&gt;")

            ReplaceCharToHtml = ReplaceCharToHtml.Replace(Chr(126), "&tilde;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("‚", "&sbquo;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("„", "&bdquo;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("†", "&dagger;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("‡", "&Dagger;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("‰", "&permil;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("‹", "&lsaquo;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("‘", "&lsquo;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("’", "&rsquo;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace(ChrW(8220), "&ldquo;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace(ChrW(8221), "&rdquo;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("–", "&ndash;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("—", "&mdash;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("˜", "&tilde;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("™", "&trade;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("›", "&rsaquo;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("Ÿ", "&Yuml;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("¡", "&iexcl;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("¢", "&cent;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("£", "&pound;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("¤", "&curren;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("¥", "&yen;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("¦", "&brvbar;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("§", "&sect;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("¨", "&uml;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("©", "&copy;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("ª", "&ordf;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("«", "&laquo;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("»", "&raquo;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("¬", "&not;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("®", "&reg;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("¯", "&macr;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("°", "&deg;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("±", "&plusmn;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("¹", "&sup1;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("²", "&sup2;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("³", "&sup3;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("µ", "&micro;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("¶", "&para;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("·", "&middot;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("¸", "&cedil;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("º", "&ordm;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("¼", "&frac14;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("½", "&frac12;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("¾", "&frac34;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("¿", "&iquest;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("À", "&Agrave;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("Á", "&Aacute;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("Â", "&Acirc;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("Ã", "&Atilde;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("Ä", "&Auml;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("Å", "&Aring;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("Æ", "&AElig;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("Ç", "&Ccedil;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("È", "&Egrave;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("É", "&Eacute;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("Ê", "&Ecirc;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("Ë", "&Euml;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("Ì", "&Igrave;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("Í", "&Iacute;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("Î", "&Icirc;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("Ï", "&Iuml;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("Ð", "&ETH;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("Ñ", "&Ntilde;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("Ò", "&Ograve;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("Ó", "&Oacute;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("Ô", "&Ocirc;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("Õ", "&Otilde;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("Ö", "&Ouml;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("×", "&times;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("Ø", "&Oslash;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("Ù", "&Ugrave;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("Ú", "&Uacute;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("Û", "&Ucirc;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("Ü", "&Uuml;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("Ý", "&Yacute;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("Þ", "&THORN;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("ß", "&szlig;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("à", "&agrave;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("á", "&aacute;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("â", "&acirc;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("ã", "&atilde;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("ä", "&auml;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("å", "&aring;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("æ", "&aelig;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("ç", "&ccedil;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("è", "&egrave;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("é", "&eacute;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("ê", "&ecirc;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("ë", "&euml;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("ì", "&igrave;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("í", "&iacute;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("î", "&icirc;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("ï", "&iuml;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("ð", "&eth;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("ñ", "&ntilde;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("ò", "&ograve;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("ó", "&oacute;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("ô", "&ocirc;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("õ", "&otilde;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("ö", "&ouml;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("÷", "&divide;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("ø", "&oslash;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("ù", "&ugrave;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("ú", "&uacute;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("û", "&ucirc;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("ü", "&uuml;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("ý", "&yacute;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("þ", "&thorn;")
            ReplaceCharToHtml = ReplaceCharToHtml.Replace("ÿ", "&yuml;")

        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- replacing special character to Html operation failed: " & ex.Message & "|" & theString)
        End Try

    End Function
    Public Function ReplaceHtmlChar(theString As String) As String
        ' Turns named HTML entities found in the text back into characters and leaves unknown
        ' names in place. The table stores each entity's decimal code point as a string, so
        ' "&nbsp;" becomes the non-breaking space 160, not a plain space. A Nothing input makes
        ' the regex throw and returns Nothing after logging.
        ReplaceHtmlChar = theString

        Try
            ' create the hashtable with character entities
            ' and their character equivalents
            Dim chars As New Hashtable
            ' Hashtable keys compare case-sensitively. "&Agrave;" and "&agrave;" therefore map to
            ' different letters, and "&AMP;" matches the case-insensitive regex below but finds no
            ' key and stays as it is. The table is rebuilt on every call.
            chars.Add("&quot;", "34")
            chars.Add("&apos;", "39")
            chars.Add("&amp;", "38")
            chars.Add("&lt;", "60")
            chars.Add("&gt;", "62")
            chars.Add("&nbsp;", "160")
            chars.Add("&iexcl;", "161")
            chars.Add("&curren;", "164")
            chars.Add("&cent;", "162")
            chars.Add("&pound;", "163")
            chars.Add("&yen;", "165")
            chars.Add("&brvbar;", "166")
            chars.Add("&sect;", "167")
            chars.Add("&uml;", "168")
            chars.Add("&copy;", "169")
            chars.Add("&ordf;", "170")
            chars.Add("&laquo;", "171")
            chars.Add("&not;", "172")
            chars.Add("&shy;", "173")
            chars.Add("&reg;", "174")
            chars.Add("&trade;", "8482")
            chars.Add("&macr;", "175")
            chars.Add("&deg;", "176")
            chars.Add("&plusmn;", "177")
            chars.Add("&sup2;", "178")
            chars.Add("&sup3;", "179")
            chars.Add("&acute;", "180")
            chars.Add("&micro;", "181")
            chars.Add("&para;", "182")
            chars.Add("&middot;", "183")
            chars.Add("&cedil;", "184")
            chars.Add("&sup1;", "185")
            chars.Add("&ordm;", "186")
            chars.Add("&raquo;", "187")
            chars.Add("&frac14;", "188")
            chars.Add("&frac12;", "189")
            chars.Add("&frac34;", "190")
            chars.Add("&iquest;", "191")
            chars.Add("&times;", "215")
            chars.Add("&divide;", "247")
            chars.Add("&Agrave;", "192")
            chars.Add("&Aacute;", "193")
            chars.Add("&Acirc;", "194")
            chars.Add("&Atilde;", "195")
            chars.Add("&Auml;", "196")
            chars.Add("&Aring;", "197")
            chars.Add("&AElig;", "198")
            chars.Add("&Ccedil;", "199")
            chars.Add("&Egrave;", "200")
            chars.Add("&Eacute;", "201")
            chars.Add("&Ecirc;", "202")
            chars.Add("&Euml;", "203")
            chars.Add("&Igrave;", "204")
            chars.Add("&Iacute;", "205")
            chars.Add("&Icirc;", "206")
            chars.Add("&Iuml;", "207")
            chars.Add("&ETH;", "208")
            chars.Add("&Ntilde;", "209")
            chars.Add("&Ograve;", "210")
            chars.Add("&Oacute;", "211")
            chars.Add("&Ocirc;", "212")
            chars.Add("&Otilde;", "213")
            chars.Add("&Ouml;", "214")
            chars.Add("&Oslash;", "216")
            chars.Add("&Ugrave;", "217")
            chars.Add("&Uacute;", "218")
            chars.Add("&Ucirc;", "219")
            chars.Add("&Uuml;", "220")
            chars.Add("&Yacute;", "221")
            chars.Add("&THORN;", "222")
            chars.Add("&szlig;", "223")
            chars.Add("&agrave;", "224")
            chars.Add("&aacute;", "225")
            chars.Add("&acirc;", "226")
            chars.Add("&atilde;", "227")
            chars.Add("&auml;", "228")
            chars.Add("&aring;", "229")
            chars.Add("&aelig;", "230")
            chars.Add("&ccedil;", "231")
            chars.Add("&egrave;", "232")
            chars.Add("&eacute;", "233")
            chars.Add("&ecirc;", "234")
            chars.Add("&euml;", "235")
            chars.Add("&igrave;", "236")
            chars.Add("&iacute;", "237")
            chars.Add("&icirc;", "238")
            chars.Add("&iuml;", "239")
            chars.Add("&eth;", "240")
            chars.Add("&ntilde;", "241")
            chars.Add("&ograve;", "242")
            chars.Add("&oacute;", "243")
            chars.Add("&ocirc;", "244")
            chars.Add("&otilde;", "245")
            chars.Add("&ouml;", "246")
            chars.Add("&oslash;", "248")
            chars.Add("&ugrave;", "249")
            chars.Add("&uacute;", "250")
            chars.Add("&ucirc;", "251")
            chars.Add("&uuml;", "252")
            chars.Add("&yacute;", "253")
            chars.Add("&thorn;", "254")
            chars.Add("&yuml;", "255")
            chars.Add("&OElig;", "338")
            chars.Add("&oelig;", "339")
            chars.Add("&Scaron;", "352")
            chars.Add("&scaron;", "353")
            chars.Add("&Yuml;", "376")
            chars.Add("&circ;", "710")
            chars.Add("&tilde;", "732")
            chars.Add("&ensp;", "8194")
            chars.Add("&emsp;", "8195")
            chars.Add("&thinsp;", "8201")
            chars.Add("&zwnj;", "8204")
            chars.Add("&zwj;", "8205")
            chars.Add("&lrm;", "8206")
            chars.Add("&rlm;", "8207")
            chars.Add("&ndash;", "8211")
            chars.Add("&mdash;", "8212")
            chars.Add("&lsquo;", "8216")
            chars.Add("&rsquo;", "8217")
            chars.Add("&sbquo;", "8218")
            chars.Add("&ldquo;", "8220")
            chars.Add("&rdquo;", "8221")
            chars.Add("&bdquo;", "8222")
            chars.Add("&dagger;", "8224")
            chars.Add("&Dagger;", "8225")
            chars.Add("&hellip;", "8230")
            chars.Add("&permil;", "8240")
            chars.Add("&lsaquo;", "8249")
            chars.Add("&rsaquo;", "8250")
            chars.Add("&euro;", "8364")

            ' Only named entities of 2 to 6 alphanumeric characters match. Numeric forms such as
            ' "&#233;" and longer names stay as they are.
            Dim rx As New Regex("&[a-zA-Z0-9]{2,6}\;", RegexOptions.[IgnoreCase])
            ' Let's replace html characters with ascii characters
            If rx.IsMatch(theString) Then
                ' The match list is taken once from the text before any replacement. So "&amp;lt;"
                ' becomes "&lt;" rather than "<", unless "&lt;" also appears later in the original
                ' text.
                For Each match As Match In rx.Matches(ReplaceHtmlChar)
                    ' Replace changes every occurrence of that entity at once, so later duplicate
                    ' matches find nothing left to change. The string code from the table is
                    ' converted implicitly to the Integer that ChrW needs.
                    If chars.ContainsKey(match.Value) Then ReplaceHtmlChar = Replace(ReplaceHtmlChar, match.Value, ChrW(chars(match.Value)))
                Next
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- replacing Html character operation failed: " & ex.Message & "|" & theString)
        End Try

    End Function
    ''' <summary>
    ''' Replaces tabs, line breaks, ASCII space and punctuation, and the characters Chr returns for
    ''' codes 123 to 255 with newChar, then collapses runs of newChar into one. ASCII letters and
    ''' digits are kept. "My file (v2).txt" gives "My_file__v2__txt" and then "My_file_v2_txt".
    ''' Leading and trailing replacements are not trimmed, so "(a)" gives "_a_".
    ''' </summary>
    Public Function ReplaceExtraChar(theString As String, Optional newChar As String = "_") As String
        ReplaceExtraChar = theString

        Try
            If Len(theString) <= 0 Then Exit Function

            Dim theString1 As String = vbTab & vbCr & vbLf & vbCrLf
            Dim theChar As Char = Nothing
            For i As Integer = 32 To 47
                theString1 &= Chr(i)
            Next
            For i As Integer = 58 To 64
                theString1 &= Chr(i)
            Next
            For i As Integer = 91 To 96
                theString1 &= Chr(i)
            Next
            ' Chr maps codes 128 to 255 through the current ANSI code page, so the characters
            ' covered in this range depend on the machine's culture. Characters that Chr never
            ' yields here are kept.
            For i As Integer = 123 To 255
                theString1 &= Chr(i)
            Next

            ' newChar is replaced too when it is in the list, as the default "_" is. That
            ' replacement leaves it unchanged.
            For Each theChar In theString1
                ReplaceExtraChar = Replace(ReplaceExtraChar, theChar, newChar)
            Next

            ' This length check is needed. With an empty newChar the doubled string is also empty,
            ' InStr would report a position for it on every pass, and the loop would never end. An
            ' empty newChar therefore simply deletes the listed characters.
            If Len(newChar) > 0 Then
                Do While InStr(ReplaceExtraChar, newChar & newChar) > 0
                    ReplaceExtraChar = Replace(ReplaceExtraChar, newChar & newChar, newChar)
                Loop
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- unable to remove extra string: " & ex.Message & "|" & theString)
        End Try

    End Function
#End Region

#Region "Format Text"

    ''' <summary>
    ''' Upper-cases only the first character of the whole string and lower-cases all the rest, so
    ''' "hELLO wORLD" gives "Hello world". Strings of one character or fewer are returned untouched,
    ''' so "a" stays lower-case.
    ''' </summary>
    Public Function TitleCase(theString As String) As String
        TitleCase = theString

        Try

            If Len(theString) > 1 Then TitleCase = Left(theString.ToUpper, 1) & Right(theString.ToLower, theString.Length - 1)

        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- unable to case title string: " & ex.Message & "|" & theString)
        End Try

    End Function
    ''' <summary>
    ''' Strips at most one double quote from the start and one from the end and leaves inner quotes
    ''' alone. Both tests look at the original theString, while the trimming applies to the running
    ''' result. A lone double quote, or two double quotes with nothing between them, therefore
    ''' returns Nothing rather than an empty string.
    ''' </summary>
    Public Function RemoveQuotes(theString As String) As String
        RemoveQuotes = theString

        Try

            If Len(theString) <= 0 Then Exit Function

            If Left(theString, 1) = Chr(34) Then
                If Len(RemoveQuotes) = 1 Then
                    RemoveQuotes = Nothing
                Else
                    RemoveQuotes = Right(RemoveQuotes, Len(RemoveQuotes) - 1)
                End If
            End If
            If Right(theString, 1) = Chr(34) Then
                If Len(RemoveQuotes) <= 1 Then
                    RemoveQuotes = Nothing
                Else
                    RemoveQuotes = Left(RemoveQuotes, Len(RemoveQuotes) - 1)
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- unable to remove quotes: " & ex.Message & "|" & theString)
        End Try

    End Function
    ''' <summary>
    ''' Applies the single-string RemoveQuotes to each element in place, so the caller's array is
    ''' changed and the same array object is returned. An empty array is returned as it is. A
    ''' Nothing array fails at the Length test and returns Nothing after logging.
    ''' </summary>
    Public Function RemoveQuotes(theString() As String) As String()
        RemoveQuotes = theString

        Dim i As Integer = 0
        Try

            If theString.Length <= 0 Then Exit Function

            For i = 0 To theString.Length - 1
                theString(i) = RemoveQuotes(theString(i))
            Next

            RemoveQuotes = theString

        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- unable to remove double quote from string list: " & CStr(i) & "|" & ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Concatenates theChar theNum times, so whole strings work too: ("ab", 3) gives "ababab". A
    ''' theNum of zero or less skips the loop and returns Nothing, not an empty string.
    ''' </summary>
    Public Function StringChar(theChar As String, theNum As Integer) As String
        StringChar = Nothing

        Try

            For i = theNum To 1 Step -1
                StringChar += theChar
            Next

        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- building string from char operation failed: " & theChar & "|" & ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Formats with the "n" pattern through a new NumberFormatInfo that takes only the decimal and
    ''' group separators from the current culture. The last group size repeats, so digits are
    ''' grouped by three all the way. With removeDotZero, the decimal separator followed by
    ''' theDecimalDigits zeros is deleted. With "." and "," separators, 1234.0 gives "1,234" and
    ''' 1234.56 gives "1,234.6". A negative digit count makes the NumberDecimalDigits setter throw,
    ''' so the method returns Nothing.
    ''' </summary>
    Public Function DoubleToString(theValue As Double, Optional theDecimalDigits As Integer = 1, Optional removeDotZero As Boolean = True) As String
        DoubleToString = Nothing

        Try

            Dim ci As New System.Globalization.NumberFormatInfo()
            ci.NumberGroupSizes = New Integer() {3, 3, 3}
            ci.NumberDecimalDigits = theDecimalDigits
            ci.NumberDecimalSeparator = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            ci.NumberGroupSeparator = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator

            DoubleToString = theValue.ToString("n", ci)
            If removeDotZero Then DoubleToString = DoubleToString.Replace(ci.NumberDecimalSeparator & StrDup(theDecimalDigits, "0"), "")

        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- unable to format Double to String: " & theValue & "|" & ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Same formatting for Decimal values, with two decimal digits by default. Only an all-zero
    ''' fraction is removed, so 1234 gives "1,234" but 1234.5 gives "1,234.50".
    ''' </summary>
    Public Function DecimalToString(theValue As [Decimal], Optional theDecimalDigits As Integer = 2, Optional removeDotZero As Boolean = True) As String
        DecimalToString = Nothing

        Try

            Dim ci As New System.Globalization.NumberFormatInfo()
            ci.NumberGroupSizes = New Integer() {3, 3, 3, 3}
            ci.NumberDecimalDigits = theDecimalDigits
            ci.NumberDecimalSeparator = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            ci.NumberGroupSeparator = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator

            DecimalToString = theValue.ToString("n", ci)
            If removeDotZero Then DecimalToString = DecimalToString.Replace(ci.NumberDecimalSeparator & StrDup(theDecimalDigits, "0"), "")

        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- unable to format Decimal to String: " & theValue & "|" & ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Parses numbers written with either "." or "," as the decimal mark and returns 0 for empty or
    ''' unparseable text. Text that IsNumeric already accepts is converted directly in the current
    ''' culture. Other text has its group separators dropped, the other decimal mark mapped to the
    ''' current one, and, if several decimal marks remain, only the last one kept.
    ''' </summary>
    Public Function StringToDecimal(theValue As String) As [Decimal]
        StringToDecimal = Nothing

        Try

            If Len(theValue) <= 0 Then Exit Function
            If IsNumeric(theValue) Then
                StringToDecimal = theValue
                Exit Function
            End If

            Dim theString As String = theValue
            ' Group separators are removed before the other culture's decimal mark is mapped. In a
            ' culture that uses "." for grouping and "," for decimals, dots are therefore stripped
            ' rather than read as decimal marks, unless they come after the last comma.
            If StrIn(theString, CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator) AndAlso Not (InStr(theString, CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator) > 0 AndAlso InStrRev(theString, CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator) > InStrRev(theString, CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)) Then
                theString = theString.Replace(CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator, "")
            End If

            ' Only "." and "," are handled; with any other culture decimal separator this step
            ' changes nothing. With "." decimals and "," grouping, "1.234,56" keeps its comma in
            ' the step above because the comma follows the last dot, and here it becomes
            ' "1.234.56".
            Select Case CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                Case ","
                    '... if not French culture info
                    If InStr(theString, ".") > 0 Then
                        theString = theString.Replace(".", CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                    End If

                Case "."
                    '... if not English culture info
                    If InStr(theString, ",") > 0 Then
                        theString = theString.Replace(",", CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
                    End If

            End Select

            '... if more tha one decimal separator
            If StrCount(theString, CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator) > 1 Then
                ' Every decimal mark except the last is deleted. "1.234.56" becomes "1.234" with
                ' its dots removed ("1234"), then ".", then the last piece "56", giving "1234.56".
                theString = StrRemoveLast(theString, CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator).Replace(CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator, "") & CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator & StrLast(theString, CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            End If

            ' Text that is still not numeric, such as letters, returns the default 0 without
            ' logging an error.
            If Not IsNumeric(theString) Then Exit Function
            StringToDecimal = CDec(theString)

        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- unable to format String to Decimal: " & theValue & "|" & ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Works like StringToDecimal, but first removes the culture's currency symbol and surrounding
    ''' spaces and then uses the currency group and decimal separators. The first IsNumeric test
    ''' runs on the raw text, before the symbol is removed.
    ''' </summary>
    Public Function StringToCurrency(theValue As String) As [Decimal]
        StringToCurrency = Nothing

        Try

            If Len(theValue) <= 0 Then Exit Function
            If IsNumeric(theValue) Then
                StringToCurrency = theValue
                Exit Function
            End If

            Dim theString As String = theValue.Replace(CultureInfo.CurrentCulture.NumberFormat.CurrencySymbol, "").Trim
            If StrIn(theString, CultureInfo.CurrentCulture.NumberFormat.CurrencyGroupSeparator) AndAlso Not (InStr(theString, CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator) > 0 AndAlso InStrRev(theString, CultureInfo.CurrentCulture.NumberFormat.CurrencyGroupSeparator) > InStrRev(theString, CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator)) Then
                theString = theString.Replace(CultureInfo.CurrentCulture.NumberFormat.CurrencyGroupSeparator, "")
            End If

            Select Case CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator
                Case ","
                    '... if not French culture info
                    If InStr(theString, ".") > 0 Then
                        theString = theString.Replace(".", CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator)
                    End If

                Case "."
                    '... if not English culture info
                    If InStr(theString, ",") > 0 Then
                        theString = theString.Replace(",", CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator)
                    End If

            End Select

            '... if more tha one decimal separator
            If StrCount(theString, CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator) > 1 Then
                theString = StrRemoveLast(theString, CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator).Replace(CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator, "") & CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator & StrLast(theString, CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator)
            End If

            If Not IsNumeric(theString) Then Exit Function
            StringToCurrency = CDec(theString)

        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- unable to format Currenty String to Decimal: " & theValue & "|" & ex.Message)
        End Try

    End Function
    ''' <summary>
    ''' Turns a byte count into text, computing each unit by dividing by a power of 1024 and
    ''' rounding to one decimal. Message numbers 50, 51, 52 and 53 of the current language follow
    ''' the byte, kilobyte, megabyte and gigabyte values in turn. The result is assigned in Finally,
    ''' so whatever was built before a caught exception, or Nothing, is still returned.
    ''' </summary>
    Public Function FormatFileSize(theSize As Long, Optional displayDetail As Boolean = False, Optional removeDotZero As Boolean = False) As String

        Dim result As String = Nothing
        Try

            ' Rounding happens before the >= 1 tests. 1000 bytes (0.977 kilobyte) therefore rounds
            ' to 1.0 and is shown in the kilobyte unit. 1024 * 1024 * 1024 is the largest power of
            ' 1024 that fits in an Integer.
            Dim theKb As Double = Math.Round(theSize / 1024, 1)
            Dim theMb As Double = Math.Round(theSize / (1024 * 1024), 1)
            Dim theGb As Double = Math.Round(theSize / (1024 * 1024 * 1024), 1)

            ' Lists every unit whose value is at least 1 after the raw count. 1536000 bytes give
            ' "1,536,000" with message 50, then "(1,500" with message 51 and "= 1.5" with message
            ' 52, closed by ")". The gigabyte value 0.0 is left out.
            If displayDetail Then

                result = DoubleToString(theSize) & " " & LanguageMgnt.currentLanguage.GetMessage(50)
                If theKb >= 1 Then result &= " (" & DoubleToString(theKb) & LanguageMgnt.currentLanguage.GetMessage(51)
                If theMb >= 1 Then result &= " = " & DoubleToString(theMb) & LanguageMgnt.currentLanguage.GetMessage(52)
                If theGb >= 1 Then result &= " = " & DoubleToString(theGb) & LanguageMgnt.currentLanguage.GetMessage(53)
                If theKb >= 1 Or theMb >= 1 Or theGb >= 1 Then result &= ")"

            Else

                ' Shows only the largest unit whose rounded value reaches 1. removeDotZero is
                ' passed through, so 2097152 bytes show as "2.0" in megabytes unless it is True.
                ' The plain byte count uses DoubleToString's defaults and so always drops ".0".
                If theGb >= 1 Then
                    result = DoubleToString(theGb, 1, removeDotZero) & " " & LanguageMgnt.currentLanguage.GetMessage(53)
                Else
                    If theMb >= 1 Then
                        result = DoubleToString(theMb, 1, removeDotZero) & " " & LanguageMgnt.currentLanguage.GetMessage(52)
                    Else
                        If theKb >= 1 Then
                            result = DoubleToString(theKb, 1, removeDotZero) & " " & LanguageMgnt.currentLanguage.GetMessage(51)
                        Else
                            result = DoubleToString(theSize) & " " & LanguageMgnt.currentLanguage.GetMessage(50)
                        End If
                    End If
                End If

            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- unable to format File size: " & CStr(theSize) & "|" & ex.Message)
        Finally
            FormatFileSize = result
        End Try

    End Function
    ''' <summary>
    ''' Writes each byte as two upper-case hex digits with no separator, so bytes 10 and 255 give
    ''' "0AFF"; FromHex reverses this. Nothing or an empty array returns Nothing rather than an
    ''' empty string.
    ''' </summary>
    Public Function ToHex(theArray As Byte()) As String
        ToHex = Nothing

        Try
            If theArray Is Nothing OrElse theArray.Length = 0 Then Exit Function

            Dim hex As New System.Text.StringBuilder()
            If hex Is Nothing Then Exit Function

            For Each value As Byte In theArray
                hex.Append(String.Format("{0:X2}", value))
            Next

            ToHex = hex.ToString()

        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- transforming byte to hexa operation failed." & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Reads the text two characters at a time as base-16 bytes in either letter case, so "0aff"
    ''' gives 10 and 255. The byte count comes from Convert.ToInt32 of half the length, which rounds
    ''' halves to even. Five characters give 2 bytes and the last digit is ignored, while three
    ''' characters also give 2 bytes and the second Substring runs past the end. That overrun, or
    ''' any non-hex character, makes the method log and return Nothing.
    ''' </summary>
    Public Function FromHex(hexEncoded As String) As Byte()
        FromHex = Nothing

        Try

            If hexEncoded Is Nothing Or Len(hexEncoded) <= 0 Then Exit Function
            Dim result As Byte() = New Byte(Convert.ToInt32(hexEncoded.Length / 2) - 1) {}
            For index As Integer = 0 To result.Length - 1
                result(index) = Convert.ToByte(hexEncoded.Substring(index * 2, 2), 16)
            Next
            FromHex = result

        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- The provided string does not appear to be Hex encoded." & "|" & ex.Message)
        End Try

    End Function

#End Region

#Region "Class"

    ''' <summary>
    ''' Regex helpers exposed as Shared functions that use no instance state. An instance only
    ''' carries the inherited logActivity and InfoLabel values set in the constructor.
    ''' </summary>
    Public Class RegularExp
        Inherits LogEventManagement.ClassLogIt

        Sub New(Optional activateLog As Boolean = False)

            Try
                logActivity = activateLog
                InfoLabel = _InfoLabel
            Catch ex As Exception
                ErrorListMgnt.AddError("StrMgnt- new Exp object: " & CStr(activateLog) & "|" & ex.Message)
            End Try

        End Sub

        ''' <summary>
        ''' Replaces every match of regularExp with replaceText, which may use group references such
        ''' as $1. A Nothing originalText is treated as an empty string. An invalid pattern returns
        ''' the original text after logging.
        ''' </summary>
        Public Shared Function Replace(ByVal originalText As String, ByVal regularExp As String, ByVal replaceText As String) As String
            Replace = originalText
            Try

                Dim theRegExp As New Regex("")
                Replace = Regex.Replace(If(originalText, ""), regularExp, replaceText)
            Catch ex As Exception
                ErrorListMgnt.AddError("StrMgnt- replacing string operation failed." & "|" & ex.Message)
            End Try

        End Function
        ''' <summary>
        ''' Splits on every match of regularExp and returns the resulting String array typed as
        ''' Array. Text captured by groups in the pattern is included in the result, as Regex.Split
        ''' does. A Nothing text or an invalid pattern returns Nothing after logging.
        ''' </summary>
        Public Shared Function Split(ByVal originalText As String, ByVal regularExp As String) As Array
            Split = Nothing
            Try
                Dim theRegExp As New Regex("")
                Split = Regex.Split(originalText, regularExp)
            Catch ex As Exception
                ErrorListMgnt.AddError("StrMgnt- spliting string operation failed." & "|" & ex.Message)
            End Try

        End Function
        ''' <summary>
        ''' Collects every case-insensitive match as a trimmed string in which each doubled double
        ''' quote is collapsed to one. No match gives an empty list; a failure gives Nothing.
        ''' </summary>
        Public Shared Function Matches(ByVal originalText As String, ByVal regularExp As String) As ArrayList
            Matches = Nothing
            Try

                Dim result As New ArrayList
                Dim matchesStr As MatchCollection = Regex.Matches(originalText, regularExp, RegexOptions.IgnoreCase)
                For i = 0 To matchesStr.Count - 1
                    result.Add(Trim(matchesStr(i).Value).Replace(Chr(34) & Chr(34), Chr(34)))
                Next
                Matches = result

            Catch ex As Exception
                ErrorListMgnt.AddError("StrMgnt- matching string operation failed." & "|" & ex.Message)
            End Try

        End Function

        ''' <summary>
        ''' Returns the first case-insensitive match with every double quote removed. When nothing
        ''' matches, the result is an empty string, not originalText. originalText is returned only
        ''' when the regex call throws, for example on an invalid pattern.
        ''' </summary>
        Public Shared Function Match(ByVal originalText As String, ByVal regularExp As String) As String
            Match = originalText
            Try

                Dim theRegExp As New Regex("")
                Regex.Match(originalText, regularExp, RegexOptions.IgnoreCase)
                Match = Regex.Match(originalText, regularExp, RegexOptions.IgnoreCase).Value.Replace(Chr(34), "")
            Catch ex As Exception
                ErrorListMgnt.AddError("StrMgnt- spliting string operation failed." & "|" & ex.Message)
            End Try

        End Function

    End Class

    ''' <summary>
    ''' Byte and string conversions through one fixed code page. These methods have no Try/Catch, so
    ''' exceptions such as those for a Nothing argument reach the caller.
    ''' </summary>
    Public Class StringUtility

        ''' <summary>
        ''' string into byte array using default encoding
        ''' </summary>
        Public Shared Function String2Bytes(str As String) As Byte()
            ' The fixed code page 28591 makes the bytes independent of the machine's default
            ' encoding.
            Return System.Text.Encoding.GetEncoding(28591).GetBytes(str)
        End Function

        ''' <summary>
        ''' string from byte array using default encoding
        ''' </summary>
        Public Shared Function Bytes2String(bytes As Byte()) As String
            ' Uses the same code page as String2Bytes, so a string made only of characters that
            ' code page covers survives a round trip through both methods.
            Return System.Text.Encoding.GetEncoding(28591).GetString(bytes)
        End Function

        ''' <summary>
        ''' legal char from binary byte
        ''' </summary>
        Public Shared Function Byte2Char(b As Byte) As Char
            ' ChrW uses the byte value directly as the UTF-16 code unit, so byte 65 gives "A" and
            ' byte 233 gives "é"; no code page is involved.
            Return ChrW(b)
        End Function
    End Class

#End Region

    ''' <summary>
    ''' Splits a string based on a string number
    ''' </summary>
    Public Iterator Function SplitByInt(strSource As String, Optional count As Integer = 256, Optional keepRest As Boolean = True) As IEnumerable(Of String)

        ' Yields consecutive pieces of count characters and then, when keepRest is True, the
        ' shorter remainder: "abcdefghij" with count 4 gives "abcd", "efgh" and "ij". As an
        ' iterator, the body runs only while the result is enumerated, so errors are logged during
        ' enumeration rather than at the call.
        Try

            ' Empty or Nothing text, or a count of zero or less, yields no pieces at all.
            If Len(strSource) <= 0 Or count <= 0 Then Exit Function

            Dim i As Integer = 0
            ' The upper bound Length \ count * count - 1 covers only full pieces. For length 10
            ' and count 4 it is 7, so i takes 0 and 4 and leaves the loop at 8, where the
            ' remainder starts. Text shorter than count skips the loop with i still 0, so the
            ' whole string becomes the remainder.
            For i = 0 To strSource.Length \ count * count - 1 Step count
                Yield strSource.Substring(i, count)
            Next

            ' keepRest False drops a trailing partial piece. An exact multiple, such as 8
            ' characters with count 4, leaves i equal to the length, so no remainder is yielded.
            If keepRest And i < strSource.Length Then
                Yield strSource.Substring(i)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("StrMgnt- spliting string by char number operation failed: " & CStr(count) & "|" & ex.Message)
        End Try

    End Function

End Module
