' Declares OldMessage, a plain record of ids, a type code, category, label and text fields, a date
' held as a string, and a Date.
Option Explicit On
Option Strict On
Option Infer Off

Module OldMessageMgnt

    Public Structure OldMessage
        Dim Id As Long
        Dim theType As Integer
        Dim theCategory As String
        Dim theLabel As String
        Dim theID As Long
        Dim theMessage As String
        Dim theOriginal As String
        Dim theOther As String
        Dim theDate As String
        Dim theTime As Date
    End Structure

End Module
