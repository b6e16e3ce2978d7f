' Saves and loads one password entry to and from a file: the fixed rows of the ListMPWdata list
' view, its custom rows, the note text and the picture. Each is stored as a DataTable inside one
' DataSet. SaveCurrentPWD and OpenCurrentPWD share the same layout. That layout is a "Password"
' table with one eight-column row, a custom table, a note table and an image table, with every
' value ending in the "]|[" separator. A file is either encrypted with a key the user types or
' written as plain XML, and the reader tells them apart by the file header. DisplayPWDcategory
' switches to the password tab for a tree node and enables the toolbar unless the node sits in the
' trash.
Option Explicit On

Imports System.IO
Imports System.Xml.Serialization
Imports LibraryGlobal

Partial Public Class MultiPassWordForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only after the file has been written; every early exit and every caught
    ''' exception leaves the result False.
    ''' </summary>
    Private Function SaveCurrentPWD() As Boolean

        Dim a As Boolean = False
        Dim objWriter As System.IO.TextWriter = Nothing
        Dim serializer As Xml.Serialization.XmlSerializer = Nothing

        Try

            ' Title (item 0) and login (item 1) are both required. If the list holds fewer than
            ' two items, the indexing throws and the Catch records it.
            If (Len(ListMPWdata.Items(0).Text) <= 0 Or Len(ListMPWdata.Items(1).Text) <= 0) Then
                logIt("Unable to export Password values with empty Title or Login ", False)
                Exit Try
            End If

            ' An empty path means the dialog was cancelled; nothing is written and the function
            ' returns False.
            Dim MyDialog As String = DialogMgnt.DialogFileSave("Password (*." + cPas + ")|*." + cPas + "", cPas, ListMPWdata.Items(0).Text, Nothing, defaultMainDir, True)

            If (Len(MyDialog) > 0) Then


                ' Table names must match the ones OpenCurrentPWD looks up ("Password", cIcoCustom,
                ' cIcoNote, "Image"); columns are read back by position, not by name.
                Dim DataSetEncrypted As System.Data.DataSet = New System.Data.DataSet(StringMgnt.ReplaceExtraChar(Application.ProductName))
                If (DataSetEncrypted Is Nothing) Then
                    ErrorListMgnt.AddError("Allocating object to store password data operation failed." & "|" & MyDialog)
                    Exit Try
                End If

                Dim DataTablePWD As System.Data.DataTable = New System.Data.DataTable("Password")
                If (DataTablePWD Is Nothing) Then
                    ErrorListMgnt.AddError("Allocating object to store password information operation failed." & "|" & MyDialog)
                    Exit Try
                End If
                ' Column order is the file format: the reader maps columns 0, 1 and 4 to 7 onto
                ' list items 0, 1 and 3 to 6, and columns 2 and 3 onto the password tag.
                DataTablePWD.Columns.Add(New System.Data.DataColumn("Col1")) ' Title
                DataTablePWD.Columns.Add(New System.Data.DataColumn("Col2")) ' Login
                DataTablePWD.Columns.Add(New System.Data.DataColumn("Col3")) ' PW
                DataTablePWD.Columns.Add(New System.Data.DataColumn("Col4")) ' Len
                DataTablePWD.Columns.Add(New System.Data.DataColumn("Col5")) ' Link
                DataTablePWD.Columns.Add(New System.Data.DataColumn("Col6")) ' File/dir
                DataTablePWD.Columns.Add(New System.Data.DataColumn("Col7")) ' Folder/dir
                DataTablePWD.Columns.Add(New System.Data.DataColumn("Col8")) ' Option
                DataSetEncrypted.Tables.Add(DataTablePWD)

                Dim theRow As System.Data.DataRow = DataTablePWD.NewRow

                If (Not theRow Is Nothing) Then

                    ' Each text value gets "]|[" appended before encryption. The reader decrypts,
                    ' splits on the separator and keeps element 0, e.g. "Mail" is stored as
                    ' "Mail]|[" and splits back to ("Mail", "").
                    theRow.Item(0) = CryptMgnt.GenericCrypt(ListMPWdata.Items(0).Text + "]|[")
                    theRow.Item(1) = CryptMgnt.GenericCrypt(ListMPWdata.Items(1).Text + "]|[")

                    ' Password/len 

                    If (ListMPWdata.Items(2).SubItems(0).Tag Is Nothing) Then
                        ' The tag holds "password]|[second part". When it is missing, setting it
                        ' to the bare separator makes Split return two empty strings, so tabPW(0)
                        ' and tabPW(1) both exist; this also writes the separator back into the
                        ' list item.
                        ListMPWdata.Items(2).SubItems(0).Tag = "]|["
                    End If

                    Dim tabPW() As String = Split(ListMPWdata.Items(2).SubItems(0).Tag.ToString, "]|[")
                    ' Password and second part also get a leading separator, so after decryption
                    ' and Split the value sits at index 1, e.g. "]|[abc]|[" splits to ("", "abc",
                    ' ""). OpenCurrentPWD reads index 1 for these two columns.
                    theRow.Item(2) = CryptMgnt.GenericCrypt("]|[" + tabPW(0) + "]|[")
                    ' Left empty when the tag has no second part; the reader treats an empty
                    ' column 3 as absent and skips its hash check.
                    theRow.Item(3) = ""
                    If (tabPW.Length > 1) Then
                        theRow.Item(3) = CryptMgnt.GenericCrypt("]|[" + tabPW(1) + "]|[")
                    End If

                    ' Link

                    theRow.Item(4) = CryptMgnt.GenericCrypt(ListMPWdata.Items(3).Text + "]|[")

                    ' File / dir
                    theRow.Item(5) = CryptMgnt.GenericCrypt(ListMPWdata.Items(4).Text + "]|[")

                    ' Folder / dir
                    theRow.Item(6) = CryptMgnt.GenericCrypt(ListMPWdata.Items(5).Text + "]|[")

                    ' Option
                    theRow.Item(7) = ""
                    ' The option value is written only when the list has a seventh item; otherwise
                    ' column 8 stays empty.
                    If (ListMPWdata.Items.Count > 6) Then
                        theRow.Item(7) = CryptMgnt.GenericCrypt(ListMPWdata.Items(6).Text + "]|[")
                    End If

                    DataTablePWD.Rows.Add(theRow)

                Else
                    ErrorListMgnt.AddError("Allocating object to store password content operation failed." & "|" & MyDialog)
                    Exit Try
                End If

                ' ====================================================
                ' ------------------
                ' Adding Custom info
                ' ------------------
                Dim DataTablePWD_Custom As System.Data.DataTable = New System.Data.DataTable(cIcoCustom)
                ' Custom rows are the list items in group gGroupCustomName; column 1 stores the
                ' key from SubItems(1) and column 2 the value from Text, both trimmed.
                If (Not DataTablePWD_Custom Is Nothing) Then

                    DataTablePWD_Custom.Columns.Add(New System.Data.DataColumn("Col1"))
                    DataTablePWD_Custom.Columns.Add(New System.Data.DataColumn("Col2"))

                    For Each item As System.Windows.Forms.ListViewItem In ListMPWdata.Items

                        If (item.Group.Name = gGroupCustomName) Then

                            theRow = DataTablePWD_Custom.NewRow
                            If (Not theRow Is Nothing) Then
                                theRow.Item(0) = CryptMgnt.GenericCrypt(item.SubItems(1).Text.Trim + "]|[")
                                theRow.Item(1) = CryptMgnt.GenericCrypt(item.Text.Trim + "]|[")
                                DataTablePWD_Custom.Rows.Add(theRow)
                            Else
                                logIt("Unable to add Custom value: " + item.SubItems(1).Text, False)
                            End If

                        End If

                    Next

                    ' The custom table is added only when it has at least one row, so the reader
                    ' then finds no such table and just logs it.
                    If (DataTablePWD_Custom.Rows.Count > 0) Then
                        DataSetEncrypted.Tables.Add(DataTablePWD_Custom)
                    End If

                Else
                    logIt("Unable to allocate Custom object to export content to file.", False)
                End If

                ' ------------------
                ' Adding Note info = TextMPWnote.Text
                ' ------------------
                If (Len(TextMPWnote.Text.Trim) > 0) Then

                    Dim DataTableNote As System.Data.DataTable = New System.Data.DataTable(cIcoNote)
                    If (Not DataTableNote Is Nothing) Then
                        DataTableNote.Columns.Add(New System.Data.DataColumn("Col1"))
                        DataSetEncrypted.Tables.Add(DataTableNote)

                        Dim theNote() As String = Split(TextMPWnote.Text, vbNewLine)
                        For cpt As Integer = 0 To theNote.Length - 1
                            theRow = DataTableNote.NewRow
                            If (Not theRow Is Nothing) Then
                                theRow.Item(0) = CryptMgnt.GenericCrypt(theNote(cpt) + "]|[")
                                DataTableNote.Rows.Add(theRow)
                            Else
                                logIt("Unable to add Note line: " + theNote(cpt), False)
                            End If
                        Next

                    Else
                        logIt("Unable to allocate Note object to export content to file.", False)
                    End If
                End If

                ' ------------------
                ' Adding Image info
                ' ------------------
                If (Not PicturePassword.Image Is Nothing And Not PicturePassword.Tag Is Nothing) Then

                    Dim DataTableImage As System.Data.DataTable = New System.Data.DataTable("Image")
                    If (Not DataTableImage Is Nothing) Then
                        DataTableImage.Columns.Add(New System.Data.DataColumn("Col1"))
                        DataSetEncrypted.Tables.Add(DataTableImage)

                        For Each item As String In StringMgnt.SplitByInt(PicturePassword.Tag.ToString)
                            theRow = DataTableImage.NewRow
                            If (Not theRow Is Nothing) Then
                                theRow.Item(0) = item + "]|["
                                DataTableImage.Rows.Add(theRow)
                            Else
                                logIt("Unable to add Image line...", False)
                            End If
                        Next

                    End If
                End If

                ' ----------------------------------
                ' Asking before encrypting XML file
                ' ----------------------------------

                Dim the_msg As String = LanguageMgnt.GetFormMessage(theFormName, 45) + LanguageMgnt.GetMessage(73) ' cGUIencrypted = "GUI - encrypt content of the file  ? "	73)
                Dim the_title_info As String = System.IO.Path.GetFileName(MyDialog)
                Dim first_icon_ok As Boolean = True
                Dim second_icon_ok As Boolean = True

                ' The answer is trimmed: empty or spaces-only means plain XML, anything else is
                ' the key for EncryptDataSet. OpenCurrentPWD trims its key the same way.
                Dim Xpass As String = Trim(DialogMgnt.DialogText(the_msg, the_title_info, Nothing, first_icon_ok, Nothing, second_icon_ok, False, Nothing))

                ' ========================

                If (Len(Xpass) > 0) Then
                    ' The user want to encrypt content

                    If (Not LibraryGlobal.CryptMgnt.EncryptDataSet(DataSetEncrypted, Xpass, MyDialog)) Then
                        ErrorListMgnt.AddError("Unable to record data to encrypted file." & "|" & MyDialog)
                    Else
                        ' Success of the encrypted branch depends only on EncryptDataSet's return
                        ' value; that call writes the file itself, so objWriter stays Nothing.
                        a = True
                    End If

                Else
                    ' The user don't need to encrypt content

                    objWriter = New StreamWriter(MyDialog)

                    If (Not objWriter Is Nothing) Then

                        ' The plain branch serialises the DataSet as XML text. OpenCurrentPWD
                        ' recognises such files by their leading "<?xml".
                        serializer = New Xml.Serialization.XmlSerializer(GetType(System.Data.DataSet))

                        If (Not serializer Is Nothing) Then

                            serializer.Serialize(objWriter, DataSetEncrypted)

                            a = True

                        Else
                            ErrorListMgnt.AddError("Unable to serialize file content to write password data to file." & "|" & MyDialog)
                        End If

                    Else
                        ErrorListMgnt.AddError("Unable to allocate file stream to write password data to file." & "|" & MyDialog)
                    End If

                End If

            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- exporting current password to file operation failed." & "|" & ex.Message)
            Exit Try
        Finally
            ' Runs on success and on failure, so the file handle is released even when Serialize
            ' throws.
            If (Not objWriter Is Nothing) Then
                objWriter.Close()
            End If
            objWriter = Nothing
            serializer = Nothing
        End Try

        Return a

    End Function

    ' Open a data file to update the content on screen in MultiPassWord

    Private Function OpenCurrentPWD() As Boolean

        ' Becomes True once the main Password row has been loaded. Errors in the later custom,
        ' note or image sections are logged but do not reset it.
        Dim a As Boolean = False
        Dim readStream As FileStream = Nothing
        Dim deserializer As XmlSerializer = Nothing

        Try

            ' Reuses the current title as the suggested name; an empty result means cancel and
            ' returns False with nothing changed.
            Dim MyDialog As String = DialogMgnt.DialogFileOpen("Password (*." + cPas + ")|*." + cPas + "" _
                                                           , cPas _
                                                           , ListMPWdata.Items(0).Text _
                                                           , Nothing _
                                                           , defaultMainDir _
                                                           , False _
                                                           , False _
                                                           , True _
                                                           , True _
                                                           )

            If (Len(MyDialog) <= 0) Then
                Exit Try
            End If

            ' Stays Nothing for files starting with "<?xml" (compared case-insensitively); any
            ' other start is treated as encrypted and the user is asked for the key. Whether this
            ' is empty selects decryption or plain deserialisation below.
            Dim PasswordXpass As String = Nothing

            ' XML header: <?xml version="1.0" standalone="yes" ?>							                            
            If (LibraryGlobal.FileMgnt.GetBytesFile(MyDialog, Len("<?xml")).ToUpper <> "<?xml".ToUpper) Then

                Dim the_msg As String = LanguageMgnt.GetFormMessage(theFormName, 46) + LanguageMgnt.GetMessage(MessageNumber.Password_decrypt) ' cGUIencrypted = "GUI - encrypt content of the file  ? "	73)
                Dim the_title_info As String = System.IO.Path.GetFileName(MyDialog)
                Dim first_icon_ok As Boolean = True
                Dim second_icon_ok As Boolean = True

                PasswordXpass = DialogMgnt.DialogText(the_msg, the_title_info, Nothing, first_icon_ok, Nothing, second_icon_ok)
                ' An empty key aborts with a message before any list item or note has been
                ' touched.
                If (Len(PasswordXpass.Trim) <= 0) Then
                    logIt("Password is empty. Unable to open and import password file.", False)
                    DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 35))
                    Exit Try
                End If

            End If

            ' ------------------------
            ' Reading an encrypted file
            ' ------------------------
            Dim DataSetRead As New System.Data.DataSet

            If (Len(Trim(PasswordXpass)) > 0) Then

                If (Not LibraryGlobal.CryptMgnt.DecryptDataSet(DataSetRead, Trim(PasswordXpass), MyDialog)) Then
                    ErrorListMgnt.AddError("Unable to read data from encrypted file." & "|" & MyDialog)
                    Exit Try
                End If

            Else

                ' Plain files are read with XmlSerializer, and the resulting DataSet replaces the
                ' empty one created above.
                readStream = New FileStream(MyDialog, FileMode.Open, FileAccess.Read)
                If (readStream Is Nothing) Then

                    logIt("Unable to open password file.", False)
                    Exit Try

                Else

                    deserializer = New XmlSerializer(GetType(System.Data.DataSet))

                    If (Not deserializer Is Nothing) Then

                        ' Read from a disk file. 
                        DataSetRead = deserializer.Deserialize(System.Xml.XmlReader.Create(readStream))

                    End If
                End If

            End If

            If (DataSetRead Is Nothing) Then
                logIt("Unable to read empty DataSet.", False)
                Exit Try
            End If

            ' A file without tables imports nothing and returns False.
            If (DataSetRead.Tables.Count <= 0) Then
                logIt("Unable to import password values from empty content: " & DataSetRead.Tables.Count, False)
                Exit Try
            End If

            Dim theDataTable As System.Data.DataTable = DataSetRead.Tables("Password")
            ' Only row 0 is read. If the table is missing or empty, the main fields stay as they
            ' were and the result stays False, but custom rows, notes and image are still
            ' imported.
            If (Not theDataTable Is Nothing AndAlso theDataTable.Rows.Count > 0) Then

                Dim theRow As System.Data.DataRow = theDataTable.Rows(0) ' One line with all fields

                If (Not theRow Is Nothing) Then

                    ' Element 0 is the value, matching the trailing separator SaveCurrentPWD
                    ' appends.
                    ListMPWdata.Items(0).Text = Split(LibraryGlobal.CryptMgnt.GenericUnCrypt(theRow.Item(0).ToString), "]|[")(0) ' Title
                    ListMPWdata.Items(1).Text = Split(LibraryGlobal.CryptMgnt.GenericUnCrypt(theRow.Item(1).ToString), "]|[")(0) ' Login

                    ' Password + PWD size
                    Dim the_double_crypt_pwd As String
                    Dim the_double_crypt_len As String
                    Dim the_hash_code As String

                    ' Index 1 is used because password and second part were saved with a leading
                    ' separator as well.
                    the_double_crypt_pwd = Split(LibraryGlobal.CryptMgnt.GenericUnCrypt(theRow.Item(2).ToString), "]|[")(1) ' password
                    the_double_crypt_len = If(Len(theRow.Item(3).ToString) > 0, Split(LibraryGlobal.CryptMgnt.GenericUnCrypt(theRow.Item(3).ToString), "]|[")(1), "") ' password length
                    ' The second part is compared with the text of the password's GetHashCode. A
                    ' mismatch is only logged and the import continues; the check is skipped when
                    ' column 3 is empty.
                    the_hash_code = the_double_crypt_pwd.GetHashCode.ToString

                    If (the_hash_code <> the_double_crypt_len And Len(theRow.Item(3).ToString) > 0) Then
                        logIt("Checking hashcode of imported password operation failed: " + the_double_crypt_len, False)
                    End If

                    ' Rebuilt in the same "password]|[second part" form that SaveCurrentPWD splits
                    ' on.
                    ListMPWdata.Items(2).SubItems(0).Tag = the_double_crypt_pwd + "]|[" + the_double_crypt_len
                    ' The mask has one "*" per character of the second part, not of the password,
                    ' e.g. a nine-character second part gives nine stars. An empty password gives
                    ' empty text.
                    ListMPWdata.Items(2).Text = If(Len(the_double_crypt_pwd) > 0, StrDup(Len(the_double_crypt_len), "*"), "")

                    ListMPWdata.Items(3).Text = Split(LibraryGlobal.CryptMgnt.GenericUnCrypt(theRow.Item(4).ToString), "]|[")(0) ' Link
                    ListMPWdata.Items(4).Text = Split(LibraryGlobal.CryptMgnt.GenericUnCrypt(theRow.Item(5).ToString), "]|[")(0) ' File dir
                    ListMPWdata.Items(5).Text = Split(LibraryGlobal.CryptMgnt.GenericUnCrypt(theRow.Item(6).ToString), "]|[")(0) ' Folder dir

                    ' Files whose row has only seven columns still load; the option item then
                    ' keeps its current text.
                    If (theRow.ItemArray.Length > 7 And ListMPWdata.Items.Count > 6) Then
                        ListMPWdata.Items(6).Text = Split(LibraryGlobal.CryptMgnt.GenericUnCrypt(theRow.Item(7).ToString), "]|[")(0) ' option
                    End If

                    a = True


                Else
                    ErrorListMgnt.AddError("Setting password values from main table operation failed." & "|" & MyDialog)
                End If

            End If

            ' ------------------
            ' Custom notes
            ' ------------------
            theDataTable = DataSetRead.Tables(cIcoCustom)
            If (Not theDataTable Is Nothing) Then

                Dim MyKey As String = Nothing
                Dim MyField As Integer = 0

                For Each theRow As System.Data.DataRow In theDataTable.Rows

                    MyKey = Split(LibraryGlobal.CryptMgnt.GenericUnCrypt(theRow.Item(0).ToString), "]|[")(0)

                    ' The key is searched only within the gGroupCustomName group. A match has its
                    ' value overwritten; otherwise AddCustomItem creates a new custom row.
                    MyField = LibraryGlobal.ListViewMgnt.SearchListVPositionValue(ListMPWdata, MyKey, 2, True, True, -1, Nothing, gGroupCustomName)
                    If (MyField >= 0) Then
                        ListMPWdata.Items(MyField).Text = Split(LibraryGlobal.CryptMgnt.GenericUnCrypt(theRow.Item(1).ToString), "]|[")(0)
                    Else
                        AddCustomItem(MyKey, Split(LibraryGlobal.CryptMgnt.GenericUnCrypt(theRow.Item(1).ToString), "]|[")(0))
                    End If
                Next

            Else
                logIt("No custom password value to import to current fields.", False)
            End If

            ' ------------------
            ' Notes note
            ' ------------------
            theDataTable = DataSetRead.Tables(cIcoNote)
            If (Not theDataTable Is Nothing) Then

                For Each theRow As System.Data.DataRow In theDataTable.Rows
                    ' Each decrypted line is appended to whatever the note box already holds,
                    ' joined with vbNewLine; existing note text is not cleared first.
                    TextMPWnote.Text = If(Len(TextMPWnote.Text) > 0, TextMPWnote.Text + vbNewLine, "") + Split(LibraryGlobal.CryptMgnt.GenericUnCrypt(theRow.Item(0).ToString), "]|[")(0)
                Next

            Else
                logIt("No note password to import to current field.", False)
            End If

            ' ------------------
            ' Graphics notes
            ' ------------------
            theDataTable = DataSetRead.Tables("Image")
            If (Not theDataTable Is Nothing) Then

                Dim strImg As String = Nothing
                For Each theRow As System.Data.DataRow In theDataTable.Rows
                    ' Image rows were saved without encryption, so only the separator is stripped
                    ' before the chunks are joined in row order.
                    strImg += Split(theRow.Item(0).ToString, "]|[")(0)
                Next

                ' The joined text is Base64-decoded to bytes and handed to SetImageFromByte to
                ' fill PicturePassword.
                LibraryGlobal.GraphicsMgnt.SetImageFromByte(PicturePassword, Convert.FromBase64String(strImg))


            Else
                logIt("No image to import to current password.", False)
            End If

            ' ========================

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- importing password content from file operation failed." & "|" & ex.Message)
            Exit Try
        Finally
            ' Closes the plain-XML stream whether or not deserialisation succeeded; in the
            ' encrypted branch readStream stays Nothing.
            If (Not readStream Is Nothing) Then
                readStream.Close()
            End If
            readStream = Nothing
            deserializer = Nothing
        End Try

        Return a

    End Function

    ' Display the password tab for the selected category

    Private Function DisplayPWDcategory(ByVal theNode As System.Windows.Forms.TreeNode, Optional ByVal initPWDvalues As Boolean = True) As Boolean

        ' Returns True once the tab has been shown; a Nothing node, an info-parent node or an
        ' exception leave it False.
        Dim a As Boolean = False

        Try

            If (theNode Is Nothing) Then
                Exit Try
            End If

            ' Nodes whose parent carries the info icon do not open the password tab and leave the
            ' toolbar as it was.
            If (theNode.Parent.ImageKey = cIcoInfo) Then
                Exit Try
            End If

            ToolMPWdata.Enabled = True

            ' The toolbar is re-enabled first and then disabled for the trash node or anything
            ' under it. Without the reset, the state from the previously selected node would carry
            ' over.
            Dim trashNode As System.Windows.Forms.TreeNode = SelectRightNode(cIcoTrash)
            ' The trash node and everything under it make the toolbar read-only.
            If (Not trashNode Is Nothing AndAlso IsInTrash(theNode, trashNode)) Then
                ToolMPWdata.Enabled = False
            End If

            ' The category buttons copy the toolbar's enabled state, so they are read-only in the
            ' trash too.
            ToolDataViewCategoryNew.Enabled = ToolMPWdata.Enabled
            ToolDataViewCategoryChange.Enabled = ToolMPWdata.Enabled
            ToolDataViewCategoryChange.Enabled = ToolMPWdata.Enabled
            ToolDataViewCategoryExpandAll.Enabled = ToolMPWdata.Enabled
            ToolDataViewAllCategoryDelete.Enabled = ToolMPWdata.Enabled

            ' With initPWDvalues False, the current entry and label are kept and only the toolbar
            ' state and tab change. When True, InitPWD runs only if the option checkbox is ticked,
            ' while the label is updated either way.
            If (initPWDvalues) Then
                If (CheckBoxOptionPasswordInitCategory.Checked) Then
                    InitPWD()
                End If
                LabelPasswordInfo.Text = theNode.Text
            End If

            ' The tab switch happens for every node that passed the checks above, including trash
            ' nodes.
            TabLessControlMain.SelectedTab = TabPageMPW

            a = True

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- display password Tab operation failed." & "|" & ex.Message)
        End Try

        Return a

    End Function

End Class
