Partial Public Module StringMgnt


    '''<summary>Return a string array of string splitted from size defined(key/value pair method)-for postgre setting</summary>
    '''<param name="theTexts">Data to retrieve</param>
    '''<param name="theNumber">Number of characters chunk to split</param>
    Public Iterator Function SplitString(ByVal theTexts As String, ByVal theNumber As Integer, Optional ByVal andReminder As Boolean = True) As IEnumerable(Of String)
        Try
            ' Empty text or a size of zero or less yields nothing.
            If Len(theTexts) > 0 And theNumber > 0 Then
                Dim indexPosition As Integer
                ' 10 characters by 3: 10 \ 3 * 3 - 1 = 8, so chunks start at 0, 3, 6 and
                ' indexPosition ends at 9, leaving one character.
                Dim theMaxIndex As Integer = theTexts.Length \ theNumber * theNumber - 1
                For indexPosition = 0 To theMaxIndex Step theNumber
                    Yield theTexts.Substring(indexPosition, theNumber)
                Next
                ' With andReminder False the trailing partial chunk is dropped.
                If andReminder And indexPosition < theTexts.Length Then
                    Yield theTexts.Substring(indexPosition)
                End If
            End If

        Catch ex As Exception
            AddError("StrMgnt- spliting string by char number operation failed: " & theNumber & "|" & ex.Message, False, False, True)

        End Try


    End Function
End Module
