' Converts between WinForms images, raw bytes and files, and draws text, screen captures and
' image-list icons onto controls and graphics surfaces. Failures are caught inside the routines,
' reported through ErrorListMgnt.AddError with a label prefix, and signalled by returning False or
' Nothing rather than by throwing. ImageListDraw pulls an icon out of a native image list and
' passes it through IconToAlphaBitmap so that partially transparent pixels survive.
' ThumbnailOfFile holds one image path: GetThumbnail, SaveJpegThumbnail and ConvertToThumbnail
' each build on the one before, and LoadLogoFromFile falls back to a file dialog when the path is
' missing.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Public Module GraphicsMgnt

    ''' <summary>
    ''' Prefix for error messages logged by the module-level routines.
    ''' </summary>
    Private Const InfoLabel As String = "GraphicMgnt"

    ''' <summary>
    ''' Extracts image i of a native image list as a new icon handle, which the caller must release
    ''' with DestroyIcon, as ImageListDraw does.
    ''' </summary>
    <DllImport("comctl32.dll")>
    Private Function ImageList_GetIcon(
                       ByVal himl As IntPtr,
                       ByVal i As Integer,
                       ByVal diFlags As Integer) As IntPtr
    End Function

    <DllImport("gdi32.dll", SetLastError:=True)>
    Private Function DeleteObject(ByVal hObject As IntPtr) As Boolean
    End Function

    <DllImport("user32.dll")>
    Private Function DestroyIcon(ByVal hIcon As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Renders theText in black onto a fresh bitmap the size of thePicture and makes that bitmap
    ''' the box's image, replacing whatever was shown. Returns False without touching the box when
    ''' the box is missing or the text is empty; a Nothing string counts as empty because Len
    ''' returns 0.
    ''' </summary>
    Public Function TextToPictureBox(ByRef thePicture As PictureBox, ByVal theText As String, Optional ByVal fontSize As Integer = 12, Optional ByVal fontName As String = "Microsoft Sans Serif", Optional ByVal xAxe As Integer = 5, Optional ByVal yAxe As Integer = 5, Optional ByVal degreR As Integer = 0) As Boolean

        TextToPictureBox = False

        Try

            If thePicture Is Nothing Or Len(theText) <= 0 Then
                Exit Function
            End If

            Dim bmp As New Bitmap(thePicture.Width, thePicture.Height)
            Dim g As Graphics = Graphics.FromImage(bmp)

            g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit
            ' Translation comes first, so the rotation by degreR degrees pivots around the (xAxe,
            ' yAxe) text origin rather than the bitmap corner; with the defaults, 90 draws the
            ' text downward starting 5 px in from the top-left.
            g.TranslateTransform(xAxe, yAxe)
            g.RotateTransform(degreR)

            Using textFont As New Font(fontName, fontSize)
                g.DrawString(theText, textFont, Brushes.Black, 0.0F, 0.0F)
            End Using
            g.Dispose()

            thePicture.Image = bmp

            TextToPictureBox = True

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel + "- setting text to picture box operation failed: " + theText + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Function

    ''' <summary>
    ''' Fakes transparency by copying the screen pixels that lie under theCtl into its background
    ''' image, so the control only looks see-through while what is behind it stays unchanged.
    ''' </summary>
    Public Sub SetBackgroundTransparent(ByRef theCtl As Control, ByVal theForm As Form)

        Try

            If theCtl Is Nothing Or theForm Is Nothing Then
                Exit Sub
            End If

            ' The side border is half the difference between the outer width and the client width;
            ' / yields a Double that is rounded back to Integer. Example: Width 816 and client
            ' width 800 give 8.
            Dim borderLeft As Integer = (theForm.Width - theForm.ClientRectangle.Width) / 2
            ' The title-bar height is what remains of the outer height after two side-sized
            ' borders and the client area: with Height 489 and client height 450, 489 - 16 - 450 =
            ' 23. This assumes the bottom border is as wide as the side border.
            Dim borderTop As Integer = theForm.Height - 2 * borderLeft - theForm.ClientRectangle.Height

            ' Screen coordinates of the control: form origin plus border plus the control's client
            ' offset. The top also adds the title bar, so with the numbers above it is theForm.Top
            ' + 31 + theCtl.Top.
            Dim leftEnd As Integer = theForm.Left + borderLeft + theCtl.Left
            Dim topEnd As Integer = theForm.Top + borderTop + borderLeft + theCtl.Top

            ' The control is hidden and the message queue pumped so the form repaints that area
            ' first; otherwise the capture would contain the control itself.
            theCtl.Visible = False
            Application.DoEvents()

            Dim bmpBase As New Bitmap(theCtl.Width, theCtl.Height)
            Dim myGraph As Graphics = Graphics.FromImage(bmpBase)

            myGraph.CopyFromScreen(leftEnd, topEnd, 0, 0, bmpBase.Size)
            myGraph.Dispose()

            ' None keeps the capture at 1:1 from the top-left, so its pixels line up with the
            ' screen area they came from.
            theCtl.BackgroundImageLayout = ImageLayout.None
            theCtl.BackgroundImage = bmpBase

            theCtl.Visible = True
            Application.DoEvents()

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel + "- Setting control background transparent operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    ''' <summary>
    ''' Returns False when byteImage is Nothing; a missing box or undecodable bytes are logged and
    ''' also give False.
    ''' </summary>
    Public Function SetImageFromByte(ByRef thePicture As PictureBox, ByVal byteImage() As Byte) As Boolean

        SetImageFromByte = False

        Try

            If byteImage IsNot Nothing Then

                Dim ms As MemoryStream = New MemoryStream(byteImage)
                If ms IsNot Nothing Then

                    Dim l_BoxImage As Image
                    ' The decoded image is copied into a standalone Bitmap because an image from
                    ' FromStream keeps reading its stream; the copy lets the stream be closed
                    ' below.
                    Using streamImage As Image = Image.FromStream(ms)
                        l_BoxImage = New Bitmap(streamImage)
                    End Using
                    thePicture.Image = l_BoxImage

                    ' Tag keeps the original encoded bytes as Base64, independent of the decoded
                    ' copy that is displayed.
                    thePicture.Tag = Convert.ToBase64String(byteImage, 0, byteImage.Length)
                    ms.Close()
                    ms = Nothing

                    SetImageFromByte = True

                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel + "- setting picture box content operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Function

    ''' <summary>
    ''' Always encodes as JPEG, whatever the source format, so any transparency is lost. Returns
    ''' Nothing if img is Nothing or encoding fails.
    ''' </summary>
    Public Function ImageToByteArray(ByVal img As Image) As Byte()

        Dim byteArr As Byte() = Nothing
        Dim ms As MemoryStream = Nothing

        Try

            ms = New MemoryStream()
            If ms IsNot Nothing Then

                img.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
                byteArr = ms.ToArray()

            End If

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel + "- converting Image to Array operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return byteArr

    End Function

    ''' <summary>
    ''' Decodes with embedded colour management. A Nothing array fails on Length and yields Nothing
    ''' after logging. The stream is left open because the returned image reads from it for its
    ''' lifetime.
    ''' </summary>
    Public Function ByteArrayToImage(ByVal ByteArray() As Byte) As Image

        Dim oImage As Image = Nothing
        Dim ms As MemoryStream = Nothing

        Try

            ms = New MemoryStream(ByteArray, 0, ByteArray.Length)
            If ms IsNot Nothing Then

                oImage = Image.FromStream(ms, True)

            End If

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel + "- converting Array to Image operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return oImage

    End Function

    ''' <summary>
    ''' Mirrors the Win32 ICONINFO layout field for field so that GetIconInfo can fill it by
    ''' reference.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Private Structure ICONINFO
        Public fIcon As Boolean
        Public xHotspot As Integer
        Public yHotspot As Integer
        Public hbmMask As IntPtr
        Public hbmColor As IntPtr
    End Structure

    ''' <summary>
    ''' Fills the structure with copies of the icon's colour and mask bitmaps, which the caller must
    ''' delete.
    ''' </summary>
    <DllImport("user32.dll")>
    Private Function GetIconInfo(ByVal hIcon As IntPtr, ByRef piconinfo As ICONINFO) As Boolean
    End Function

    ''' <summary>
    ''' Turns an icon into a Bitmap that keeps per-pixel alpha. FromHbitmap treats the fourth byte
    ''' of each pixel as unused, so 32-bit data is re-read as ARGB. When the colour depth is under
    ''' 32 bits, or no pixel is partly transparent, the result of Icon.ToBitmap is used instead.
    ''' </summary>
    Private Function IconToAlphaBitmap(ByVal ico As Icon) As Bitmap
        Dim ii As ICONINFO
        GetIconInfo(ico.Handle, ii)
        Dim bmp As Bitmap = Bitmap.FromHbitmap(ii.hbmColor)
        ' FromHbitmap has made its own copy, so both GDI bitmaps from GetIconInfo can be freed at
        ' once.
        DeleteObject(ii.hbmColor)
        DeleteObject(ii.hbmMask)
        If Image.GetPixelFormatSize(bmp.PixelFormat) < 32 Then
            bmp.Dispose()
            Return ico.ToBitmap()
        End If


        Dim bmd As BitmapData = bmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height), ImageLockMode.[ReadOnly], bmp.PixelFormat)
        ' Wraps the locked pixel memory as 32bppArgb without copying it, so the fourth byte of
        ' each pixel is read as alpha.
        Dim nd32 As Bitmap = New Bitmap(bmd.Width, bmd.Height, bmd.Stride, PixelFormat.Format32bppArgb, bmd.Scan0)
        Dim AlphaExists As Boolean = False
        For y As Integer = 0 To bmd.Height - 1
            For x As Integer = 0 To bmd.Width - 1
                ' The byte offset is row times stride plus 4 per column: at x = 3, y = 2 with
                ' stride 128, the value is read at 256 + 12 = 268.
                Dim pc As Color = Color.FromArgb(Marshal.ReadInt32(bmd.Scan0, (bmd.Stride * y) + (4 * x)))
                ' Only alpha strictly between 0 and 255 counts. A bitmap whose alpha values are
                ' all 0 or 255 is treated as having no alpha channel and falls back to ToBitmap.
                If (pc.A > 0) And (pc.A < 255) Then
                    AlphaExists = True
                    Exit For
                End If

            Next

            ' Exit For leaves only the inner loop, so the flag is checked again here to end the
            ' outer one.
            If (AlphaExists) Then Exit For
        Next
        bmp.UnlockBits(bmd)
        If (AlphaExists) Then
            ' An independent copy is made so that it outlives the wrapper and source bitmaps
            ' disposed next.
            Dim alphaCopy As New Bitmap(nd32)
            nd32.Dispose()
            bmp.Dispose()
            Return alphaCopy
        Else
            nd32.Dispose()
            bmp.Dispose()
            Using icoBmp As Bitmap = ico.ToBitmap
                ' The ToBitmap result is copied so the returned bitmap stays valid after icoBmp is
                ' disposed.
                Return New Bitmap(icoBmp)
            End Using
        End If
    End Function

    ''' <summary>
    ''' Writes the box's image to theFile in the format named by its extension, compared without
    ''' regard to case: "a.Png" gives PNG. Extensions not listed, including .jpg, .tif and none at
    ''' all, are saved as JPEG.
    ''' </summary>
    Public Function SaveImage(ByVal thePicture As PictureBox, ByVal theFile As String) As Boolean

        SaveImage = False

        Try

            If thePicture Is Nothing Or Len(theFile) <= 0 Then
                Exit Function
            End If

            ' An existing file is removed before the format is chosen, so it is gone even if the
            ' save below fails, for example when the box has no image.
            If IO.File.Exists(theFile) Then
                IO.File.Delete(theFile)
            End If

            Dim fileExt As String = IO.Path.GetExtension(theFile).TrimStart("."c).ToUpper()

            Select Case fileExt
                Case "GIF"
                    thePicture.Image.Save(theFile, System.Drawing.Imaging.ImageFormat.Gif)

                Case "BMP"
                    thePicture.Image.Save(theFile, System.Drawing.Imaging.ImageFormat.Bmp)

                Case "PNG"
                    thePicture.Image.Save(theFile, System.Drawing.Imaging.ImageFormat.Png)

                Case "TIFF"
                    thePicture.Image.Save(theFile, System.Drawing.Imaging.ImageFormat.Tiff)

                Case "WMF"
                    thePicture.Image.Save(theFile, System.Drawing.Imaging.ImageFormat.Wmf)

                Case "EMF"
                    thePicture.Image.Save(theFile, System.Drawing.Imaging.ImageFormat.Emf)

                Case "EXIF"
                    thePicture.Image.Save(theFile, System.Drawing.Imaging.ImageFormat.Exif)

                Case Else
                    thePicture.Image.Save(theFile, System.Drawing.Imaging.ImageFormat.Jpeg)

            End Select

            SaveImage = True


        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel + "- saving image operation failed: " + theFile + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Function

    ''' <summary>
    ''' Draws one image-list entry at location with its normal, enabled look.
    ''' </summary>
    Public Sub ImageListDraw(ByVal imageList As ImageList, ByVal imageIndex As Integer, ByVal graphics As Graphics, ByVal location As Point)

        Try

            ImageListDraw(imageList, imageIndex, graphics, location, True, Color.Empty)

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel + "- List Draw operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ImageListDraw(ByVal imageList As ImageList, ByVal imageIndex As Integer, ByVal graphics As Graphics, ByVal location As Point, ByVal enabled As Boolean, ByVal backColor As Color)

        ' Indices outside 0 to Count - 1 draw nothing and raise no error.
        If imageIndex <= imageList.Images.Count - 1 AndAlso imageIndex >= 0 Then
            Dim hIcon As IntPtr = ImageList_GetIcon(imageList.Handle, imageIndex, 0)
            ' Icon.FromHandle does not take ownership of hIcon, so the DestroyIcon call below is
            ' still needed.
            Dim icon1 As Icon = Icon.FromHandle(hIcon)
            Dim bmpalpha As Bitmap = IconToAlphaBitmap(icon1)

            If (enabled = True) Then
                graphics.DrawImage(bmpalpha, location.X, location.Y)
            Else
                ' Disabled entries are drawn greyed against backColor.
                ControlPaint.DrawImageDisabled(graphics, bmpalpha, location.X, location.Y, backColor)
            End If
            DestroyIcon(hIcon)
            icon1.Dispose()
            bmpalpha.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Builds a ThumbnailOfFile with no path, so LoadLogoFromFile finds no file and opens the file
    ''' dialog. theImage is passed straight through, so leaving it Nothing overrides that method's
    ''' "Photo" default.
    ''' </summary>
    Public Function LoadThumbnailFromFile(ByRef PictureLogo As System.Windows.Forms.PictureBox, Optional ByVal logActivity As Boolean = False, Optional ByVal theImage As String = Nothing) As Boolean

        LoadThumbnailFromFile = False

        Dim currentThumbnail As ThumbnailOfFile = Nothing

        Try

            currentThumbnail = New ThumbnailOfFile(Nothing, logActivity)
            If currentThumbnail IsNot Nothing Then

                LoadThumbnailFromFile = currentThumbnail.LoadLogoFromFile(PictureLogo, theImage)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel + "- loading Thumbnail image from file operation failed. " + theImage + "|" + ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            currentThumbnail = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Wraps one image file path: GetThumbnail scales the image, SaveJpegThumbnail writes that
    ''' thumbnail as JPEG, ConvertToThumbnail does the same to a temporary file, and
    ''' LoadLogoFromFile shows the file in a PictureBox.
    ''' </summary>
    Public Class ThumbnailOfFile

        Inherits LogEventManagement.ClassLogIt

        Private _ImagePath As String = Nothing
        Public Property ImagePath() As String
            Get
                Return _ImagePath
            End Get
            Set(ByVal theValue As String)
                _ImagePath = theValue
            End Set
        End Property

        Public Sub New(Optional ByVal theImageFile As String = Nothing, Optional ByVal activateLog As Boolean = False)

            MyBase.New()

            Try

                InfoLabel = "ThumbnailMgnt"
                logActivity = activateLog

                ' The path is kept only if the file exists at this moment; otherwise ImagePath
                ' stays Nothing and later calls treat the file as missing.
                If IO.File.Exists(theImageFile) Then
                    ImagePath = theImageFile
                End If

            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel + "- new object operation failed: " + theImageFile + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

        End Sub

        ''' <summary>
        ''' Returns a withValue by heighValue thumbnail, or Nothing when ImagePath is not an
        ''' existing file. The sizes are taken as given, so a non-square image is stretched.
        ''' </summary>
        Public Function GetThumbnail(Optional ByVal withValue As Integer = 32, Optional ByVal heighValue As Integer = 32) As System.Drawing.Image

            GetThumbnail = Nothing
            Dim myCallback As System.Drawing.Image.GetThumbnailImageAbort = Nothing

            Try

                If Not IO.File.Exists(ImagePath) Then
                    Exit Function
                End If

                ' GetThumbnailImage requires an abort delegate; ThumbnailCallback returns False,
                ' meaning never abort.
                myCallback = New System.Drawing.Image.GetThumbnailImageAbort(AddressOf ThumbnailCallback)
                ' The full bitmap is disposed on leaving Using, while the thumbnail is a separate
                ' image and stays usable.
                Using fullImage As New System.Drawing.Bitmap(ImagePath)
                    GetThumbnail = fullImage.GetThumbnailImage(withValue, heighValue, myCallback, System.IntPtr.Zero)
                End Using

            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel + "- getting thumbnail operation failed: " + ImagePath + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Finally
                myCallback = Nothing
            End Try

        End Function

        Public Function ThumbnailCallback() As Boolean
            Return False
        End Function

        Public Function SaveJpegThumbnail(ByVal destFile As String, Optional ByVal withValue As Integer = 32, Optional ByVal heighValue As Integer = 32) As Boolean

            SaveJpegThumbnail = False

            Try

                If Len(destFile) <= 0 Then
                    Exit Function
                End If

                Dim jpgThumbnail As System.Drawing.Image = GetThumbnail(withValue, heighValue)

                If jpgThumbnail IsNot Nothing Then

                    ' An existing destination is deleted first, and success is judged by the file
                    ' being present after Save.
                    If IO.File.Exists(destFile) Then
                        IO.File.Delete(destFile)
                    End If

                    jpgThumbnail.Save(destFile, System.Drawing.Imaging.ImageFormat.Jpeg)

                    If IO.File.Exists(destFile) Then
                        Return True
                    End If

                End If

            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel + "- saving thumbnail operation failed: " + destFile + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

        End Function

        ''' <summary>
        ''' Writes the JPEG thumbnail to a new temporary path from FileSystemLib.GetTempFile and
        ''' returns that path, or Nothing on failure. The file keeps its .tmp extension despite its
        ''' JPEG content, and nothing here deletes it.
        ''' </summary>
        Public Function ConvertToThumbnail(Optional ByVal withValue As Integer = 32, Optional ByVal heighValue As Integer = 32) As String

            ConvertToThumbnail = Nothing

            Try

                Dim tempThumbnail As String = FileSystemLib.GetTempFile(".tmp", Nothing)

                If SaveJpegThumbnail(tempThumbnail, withValue, heighValue) Then
                    ConvertToThumbnail = tempThumbnail
                End If


            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel + "- converting thumbnail operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

        End Function

        Public Function LoadLogoFromFile(ByRef PicturePhoto As System.Windows.Forms.PictureBox, Optional ByVal theImage As String = "Photo") As Boolean

            LoadLogoFromFile = False

            Try

                logIt("Ask to load image from file. " + theImage, False, False, EventLogEntryType.Information)

                If PicturePhoto Is Nothing Then
                    Exit Function
                End If

                ' With no existing ImagePath the user is asked to pick a file. The choice is
                ' stored in _ImagePath, so later calls on this instance reuse it; a cancelled
                ' dialog leads to the False return.
                If Not IO.File.Exists(ImagePath) Then
                    _ImagePath = DialogMgnt.DialogFileOpen(LanguageMgnt.currentLanguage.GetMessage(LanguageMgnt.Translation.ID.TypeImage, Nothing, False), "", theImage, LanguageMgnt.currentLanguage.GetMessage(LanguageMgnt.Translation.ID.DialogSelFile, Nothing, False), Nothing, False, False, True, True)
                End If

                If IO.File.Exists(ImagePath) Then
                    ' Load reads ImageLocation synchronously, so Image is already set when the
                    ' next line logs its size.
                    PicturePhoto.ImageLocation = _ImagePath
                    PicturePhoto.Load()
                    logIt("Loaded Logo size: " + PicturePhoto.Image.PhysicalDimension.ToString + " - " + CStr(PicturePhoto.Image.VerticalResolution) + "x" + CStr(PicturePhoto.Image.HorizontalResolution), False, False, EventLogEntryType.Information)
                    Return True
                End If

            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel + "- adding image operation failed.|" + ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

        End Function

    End Class


End Module
