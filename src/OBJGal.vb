' Implements a photo-gallery page object that keeps an ordered list of images plus display
' options. Load and Save read and write these in the page file, and Load then calls
' ManageDependencies, which pulls image files into the web path's photos folder and builds any
' missing thumbnails. AddImageFile brings in a new picture the same way, with a free file name.
' Draw previews the gallery in the editor in mosaic or slide layout. The export methods write CSS,
' placeholder DIVs and a script call for the web page, and RecalcRectangles must run before the
' drawing or CSS code reads the layout rectangles it fills.
Imports KernelManageObject
Imports System.Resources
Imports System.Drawing
Imports System.Windows.Forms
Imports KernFileIO
Imports LMHypKernelWrp11
Imports LMWebCreatorKernelRes11
Imports LMWebCreatorCommon
Imports LMWebCreatorCommon.Context.Pages


Public Class OBJGal
    Inherits CLMManageObject

    ''' <summary>
    ''' Filled by Init through GetKernel, so Init must run before Load, Save, the exports or any
    ''' file method, all of which use it.
    ''' </summary>
    Private m_kernel As CLMKernel


    Public Enum GALLERY_STYLE
        MOSAIC
        SLIDE
    End Enum
    ''' <summary>
    ''' Draw uses the slide layout only for SLIDE, while ExportToDHTML writes "Mosaic" only for
    ''' MOSAIC, so each falls back to the other layout for any other stored value.
    ''' </summary>
    Public galStyle As GALLERY_STYLE = GALLERY_STYLE.MOSAIC
    ''' <summary>
    ''' Milliseconds between slides. Load multiplies values under 50 by 1000, so a stored 4 becomes
    ''' 4000, and Save raises anything under 50 to 50.
    ''' </summary>
    Public delay As Integer = 4000
    Public ShowFriseThumbnail As Boolean = True
    Public ShowDescription As Boolean = True
    Public AutoStartSlideshow As Boolean = False
    Public ShowMultipage As Boolean = True
    Public ShowPageNumbers As Boolean = True
    ''' <summary>
    ''' GalImage entries in display and export order; MoveUp and MoveDown swap neighbours, and Load
    ''' and AddImageFile append without clearing.
    ''' </summary>
    Public m_images As New ArrayList

    Public AllowPopup As Boolean = True
    Public UseHalves As Boolean = True
    Public FullPage As Boolean = True
    Public ForceView As Boolean = False
    Public AllowLoop As Boolean = True
    Public AllowStretch As Boolean = False


    Public m_bmpThumbnail As Bitmap

    ''' <summary>
    ''' Supplies the editor thumbnail bitmap and the multipage caption text drawn by DrawMosaic.
    ''' </summary>
    Private m_ResMan As ResourceManager = New ResourceManager("DormeLin.strings", [GetType]().Assembly)
    ''' <summary>
    ''' These five rectangles are only meaningful after RecalcRectangles has run for the current
    ''' bounds.
    ''' </summary>
    Private m_rectGrid As Rectangle = New Rectangle(0, 0, 0, 0)
    Private m_rectGridControls As Rectangle = New Rectangle(0, 0, 0, 0)
    Private m_rectSlide As Rectangle = New Rectangle(0, 0, 0, 0)
    Private m_rectSlideDesc As Rectangle = New Rectangle(0, 0, 0, 0)
    Private m_rectSlideFrise As Rectangle = New Rectangle(0, 0, 0, 0)

#Region "Init/General"
    ''' <summary>
    ''' The wrapper must be stored before GetKernel, because m_objectwrp reads m_privateobjectwrp.
    ''' Magenta pixels of the resource thumbnail become transparent.
    ''' </summary>
    Public Overrides Sub Init(ByVal objet As Object)
        m_privateobjectwrp = objet
        m_objectwrp.GetKernel(m_kernel)
        m_netcomclass = New GaleriePropertyClass(m_objectwrp, Me)

        m_bmpThumbnail = m_ResMan.GetObject("ImageThumbnail")
        m_bmpThumbnail.MakeTransparent(Drawing.Color.Magenta)

        SupportsApparition = False
    End Sub

    Public Overrides ReadOnly Property ObjectName() As String
        Get
            If m_objectwrp Is Nothing Then
                Return ""
            Else
                Return m_objectwrp.objectname
            End If
        End Get
    End Property

    Public ReadOnly Property m_objectwrp() As CLMObject
        Get
            Return m_privateobjectwrp
        End Get
    End Property

    ''' <summary>
    ''' Reads fields in the order Save writes them. Any conversion or read error returns False and
    ''' leaves the fields read so far changed and the images read so far added.
    ''' </summary>
    Public Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim lbuf As String = ""
        Try
            fio.LoadStringW(lbuf)
            Me.galStyle = CInt(lbuf)
            fio.LoadStringW(lbuf)
            Me.delay = CInt(lbuf)
            ' Values under 50 are taken as seconds, e.g. 4 becomes 4000 ms, while 3000 is kept.
            If Me.delay < 50 Then Me.delay = Me.delay * 1000
            fio.LoadStringW(lbuf)


            If m_kernel.GetCurPageVersion >= m_kernel.VersionStringToDouble("8.0.0.0") Then
                If (CInt(lbuf) = 0) Then Me.ShowFriseThumbnail = False Else Me.ShowFriseThumbnail = True
            End If

            If m_kernel.GetCurPageVersion >= m_kernel.VersionStringToDouble("8.1.0.0") Then
                fio.LoadStringW(lbuf)
                Dim tmpBuf() As String = Split(lbuf, " ")
                Me.ShowDescription = CBool(tmpBuf(0))
                Me.AutoStartSlideshow = CBool(tmpBuf(1))
                Me.ShowMultipage = CBool(tmpBuf(2))
                Me.ShowPageNumbers = CBool(tmpBuf(3))

                ' Only four tokens means the shorter layout, so the later options are reset to the
                ' defaults. With five to nine tokens AllowStretch keeps its current value.
                If tmpBuf.Count > 4 Then
                    Me.AllowPopup = CBool(tmpBuf(4))
                    Me.UseHalves = CBool(tmpBuf(5))
                    Me.FullPage = CBool(tmpBuf(6))
                    Me.ForceView = CBool(tmpBuf(7))
                    Me.AllowLoop = CBool(tmpBuf(8))
                    If tmpBuf.Count > 9 Then Me.AllowStretch = CBool(tmpBuf(9))
                Else
                    Me.AllowPopup = True
                    Me.UseHalves = True
                    Me.FullPage = True
                    Me.ForceView = False
                    Me.AllowLoop = True
                    Me.AllowStretch = False
                End If

            Else
                Me.ShowDescription = True
                Me.AutoStartSlideshow = False
                Me.ShowMultipage = True
                Me.ShowPageNumbers = True
                Me.AllowPopup = True
                Me.UseHalves = True
                Me.FullPage = True
                Me.ForceView = False
                Me.AllowLoop = True
                Me.AllowStretch = False
            End If

            fio.LoadStringW(lbuf)
            Dim nbImage As Integer = CInt(lbuf)
            For i = 0 To nbImage - 1
                Dim currBuf As New GalImage
                fio.LoadStringW(lbuf)
                If (lbuf = "NULL") Then lbuf = ""
                currBuf.description = lbuf
                fio.LoadStringW(lbuf)
                If (lbuf = "NULL") Then lbuf = ""
                currBuf.webfilename = m_kernel.FileToAbsolutePath(lbuf)
                fio.LoadStringW(lbuf)
                If (lbuf = "NULL") Then lbuf = ""
                currBuf.thumbfilename = m_kernel.FileToAbsolutePath(lbuf)
                If m_kernel.GetCurPageVersion >= m_kernel.VersionStringToDouble("8.0.0.0") Then
                    fio.LoadStringW(lbuf)
                    If lbuf = "}" Then
                        Exit For
                    End If

                    ' The version string is converted to Integer implicitly, so a non-numeric
                    ' value throws and Load returns False.
                    Dim effectIdVersion As Integer = lbuf
                    fio.LoadStringW(lbuf)
                    If lbuf = "}" Then
                        Exit For
                    End If

                    If (lbuf = "NULL") Then lbuf = ""
                    Dim dllid As String = lbuf
                    currBuf.effectid = m_kernel.DllId2EffectId(dllid, effectIdVersion)
                End If
                m_images.Add(currBuf)
            Next

            ' Runs only after all records are read, so files are moved and thumbnails built for
            ' the whole list.
            ManageDependencies()

        Catch
            Return False
        End Try
        Return True
    End Function

    Public Overrides Function SetPageMarkerTag() As String
        Return "GALERIE {"
    End Function

    ''' <summary>
    ''' Always writes the 8.1 layout with all ten flags. -CInt(True) gives 1 because CInt(True) is
    ''' -1, so every flag is written as 1 or 0, which CBool reads back.
    ''' </summary>
    Public Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim l_str As String
        fio.WriteString(Me.galStyle)
        ' Keeping the saved value at 50 or more stops Load from taking it as seconds, e.g. 20 is
        ' saved and read back as 50.
        If (Me.delay < 50) Then Me.delay = 50
        fio.WriteString(Me.delay)
        fio.WriteString(-CInt(Me.ShowFriseThumbnail))

        fio.WriteString(CStr(-CInt(Me.ShowDescription)) + " " + CStr(-CInt(Me.AutoStartSlideshow)) + " " + CStr(-CInt(Me.ShowMultipage)) + " " + CStr(-CInt(Me.ShowPageNumbers)) + " " + CStr(-CInt(Me.AllowPopup)) + " " + CStr(-CInt(Me.UseHalves)) + " " + CStr(-CInt(Me.FullPage)) + " " + CStr(-CInt(Me.ForceView)) + " " + CStr(-CInt(Me.AllowLoop)) + " " + CStr(-CInt(Me.AllowStretch)))
        fio.WriteString(m_images.Count)
        For i = 0 To m_images.Count - 1
            Dim currImage As GalImage = m_images(i)
            l_str = currImage.description
            If l_str = "" Then l_str = "NULL"
            fio.WriteString(l_str)
            l_str = currImage.webfilename
            ' Empty paths become "NULL"; others are stored relative, and Load makes them absolute
            ' again.
            If l_str = "" Then l_str = "NULL" Else l_str = m_kernel.FileToRelatifPath(l_str)
            fio.WriteString(l_str)
            l_str = currImage.thumbfilename
            If l_str = "" Then l_str = "NULL" Else l_str = m_kernel.FileToRelatifPath(l_str)
            fio.WriteString(l_str)
            Dim currEffectid As String = ""
            Dim currEffectIdVersion As Integer
            m_kernel.EffectId2DllId(currImage.effectid, currEffectid, currEffectIdVersion)
            If (currEffectid = "") Then currEffectid = "NULL"
            fio.WriteString(currEffectIdVersion) '8.0.0.0
            fio.WriteString(currEffectid) '8.0.0.0
        Next
        Return True
    End Function

    ''' <summary>
    ''' Mosaic: a control strip of GetControlHeight(True) at the bottom and the grid above it.
    ''' Slide: the thumbnail strip at the bottom, the description strip above that, and the slide in
    ''' the rest. Example 500x400 with everything shown: grid height 368 with controls at y 368;
    ''' strip at y 325 (75 high), description at y 293 (32 high), slide height 293.
    ''' </summary>
    Private Sub RecalcRectangles(ByVal orect As Rectangle)
        m_rectGridControls = New Rectangle(orect.X, orect.Y + orect.Height - Me.GetControlHeight(True), orect.Width, Me.GetControlHeight(True))
        m_rectGrid = New Rectangle(orect.X, orect.Y, orect.Width, orect.Height - Me.GetControlHeight(True))
        m_rectSlideFrise = New Rectangle(orect.X, orect.Y + orect.Height - Me.GetFriseThumbnailHeight(), orect.Width, Me.GetFriseThumbnailHeight)
        m_rectSlideDesc = New Rectangle(orect.X, m_rectSlideFrise.Y - Me.GetControlHeight(False), orect.Width, Me.GetControlHeight(False))
        m_rectSlide = New Rectangle(orect.X, orect.Y, orect.Width, orect.Height - m_rectSlideFrise.Height - m_rectSlideDesc.Height)
    End Sub

    ''' <summary>
    ''' Draws dotted separators, the first image, its description and a strip of thumbnails. It
    ''' returns silently when there are no images or the first image cannot be loaded.
    ''' </summary>
    Public Sub DrawSlide(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)

        Dim pen1 As Pen = New Pen(Color.Black)
        pen1.DashStyle = Drawing2D.DashStyle.Dot
        If Me.ShowFriseThumbnail Then graf.DrawLine(pen1, m_rectSlideFrise.Left, m_rectSlideFrise.Top, m_rectSlideFrise.Right, m_rectSlideFrise.Top)
        If Me.ShowDescription Then graf.DrawLine(pen1, m_rectSlideDesc.Left, m_rectSlideDesc.Top, m_rectSlideDesc.Right, m_rectSlideDesc.Top)
        pen1.Dispose()
        If (m_images.Count <= 0) Then Exit Sub

        Dim currImage As GalImage = m_images(0)
        Dim bmp As CBmp = New CBmp(currImage.webfilename)
        If Not bmp.Active Then Exit Sub

        ' Stretching fills the whole slide rectangle, ignoring aspect ratio; otherwise the
        ' bitmap's best-fit rectangle is used.
        If (Me.AllowStretch) Then
            bmp.Draw(graf, m_rectSlide.X, m_rectSlide.Y, m_rectSlide.Width, m_rectSlide.Height)
        Else
            Dim rect As Rectangle = New Rectangle
            bmp.GetBmpBestFitRect(m_rectSlide.Width, m_rectSlide.Height, rect)
            bmp.Draw(graf, xi + rect.X, yi + rect.Y, rect.Width, rect.Height)
        End If

        If Me.ShowDescription Then
            Dim ft As Font = New Font("Arial", 14, FontStyle.Regular, GraphicsUnit.Pixel)
            Dim strSize As Drawing.SizeF = graf.MeasureString(currImage.description, ft)

            ' Centred horizontally and placed 5 px into the description strip, which sits above
            ' the thumbnail strip.
            TextRenderer.DrawText(graf, currImage.description, ft, New Point(Int(xi + wi / 2 - strSize.Width / 2), yi + hi - Me.GetControlHeight(False) + 5 - Me.GetFriseThumbnailHeight), Color.Black, TextFormatFlags.NoPrefix)
            ft.Dispose()
        End If

        If Me.ShowFriseThumbnail Then
            Dim yFrise As Integer = yi + hi - Me.GetFriseThumbnailHeight
            If Me.ShowMultipage And Not Me.ShowDescription Then yFrise -= Me.GetControlHeight(False)

            Dim i As Integer = 0
            ' Thumbnails are 100x75 and placed every 106 px. The loop stops once i*100 reaches the
            ' width, so a 500 px box shows at most 5.
            While (i * 100) < wi And i < m_images.Count
                currImage = m_images(i)
                bmp = New CBmp(currImage.thumbfilename)
                ' The first thumbnail that fails to load ends the whole drawing, leaving the rest
                ' of the strip empty.
                If Not bmp.Active Then Exit Sub
                bmp.Draw(graf, xi + i * 100 + i * 6 + 1, yFrise, 100, 75)
                i = i + 1
            End While
        End If
    End Sub

    ''' <summary>
    ''' Cells are 105 wide and 80 tall, i.e. 100x75 plus 5 px gaps. For 500x400 with multipage
    ''' shown: height 368, columns Int(500/105)=4, rows Int(373/80)=4, centring offset
    ''' Int((500-420)/2)=40.
    ''' </summary>
    Public Sub DrawMosaic(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        Dim pen1 As Pen = New Pen(Color.Black)
        pen1.DashStyle = Drawing2D.DashStyle.Dot
        If Me.ShowMultipage Then graf.DrawLine(pen1, xi, yi + hi - Me.GetControlHeight(True), xi + wi, yi + hi - Me.GetControlHeight(True))
        pen1.Dispose()

        Dim height As Integer = hi - Me.GetControlHeight(True)
        Dim nbColumns As Integer = Int(wi / 105)
        Dim nbRows As Integer = Int((height + 5) / 80)
        Dim imageIndex As Integer = 0

        Dim xOffset As Integer = Int((wi - (105 * nbColumns)) / 2)
        Dim j As Integer = 0
        While j < nbRows And imageIndex < m_images.Count
            Dim i As Integer = 0
            While i < nbColumns And imageIndex < m_images.Count
                Dim currImage As GalImage = m_images(imageIndex)
                Dim bmp As CBmp = New CBmp(currImage.thumbfilename)
                ' Exit Sub also skips the multipage caption below when a thumbnail fails to load.
                If Not bmp.Active Then Exit Sub
                Dim widthImage As Integer = bmp.Width
                Dim heightImage As Integer = bmp.Height

                ' Centres each thumbnail at its own size in its 100x75 cell; a larger image gets a
                ' negative offset and spills over.
                Dim x As Integer = Int(50 - widthImage / 2)
                Dim y As Integer = Int(75 / 2 - heightImage / 2)

                bmp.Draw(graf, x + xOffset + xi + i * 100 + i * 5 + 3, y + yi + j * 75 + j * 5 + 1, widthImage, heightImage)

                imageIndex = imageIndex + 1
                i = i + 1
            End While
            j = j + 1
        End While

        If Me.ShowMultipage Then
            Dim ft As Font = New Font("Arial", 14, FontStyle.Regular, GraphicsUnit.Pixel)
            Dim text As String = m_ResMan.GetString("RES_MULTIPAGE_CONTROLS")
            Dim strSize As Drawing.SizeF = graf.MeasureString(text, ft)

            ' The caption is centred and set 5 px into the bottom control strip.
            TextRenderer.DrawText(graf, text, ft, New Point(xi + wi / 2 - strSize.Width / 2, yi + hi - Me.GetControlHeight(True) + 5), Color.Black)
            ft.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Width and height minus 1 keep the right and bottom edges inside the object's bounds.
    ''' </summary>
    Public Sub DrawClipRectangle(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        Dim pen1 As Pen = New Pen(Color.Black)
        pen1.DashStyle = Drawing2D.DashStyle.Dot
        graf.DrawRectangle(pen1, xi, yi, wi - 1, hi - 1)
        pen1.Dispose()
    End Sub
    Public Overrides Sub Draw(ByVal graf As System.Drawing.Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        ' Must run first, because DrawSlide reads the rectangles it fills.
        RecalcRectangles(New Rectangle(xi, yi, wi, hi))
        If (Me.galStyle = GALLERY_STYLE.SLIDE) Then
            DrawSlide(graf, xi, yi, wi, hi)
        Else
            DrawMosaic(graf, xi, yi, wi, hi)

        End If
        DrawClipRectangle(graf, xi, yi, wi, hi)
    End Sub

    Public Overrides Sub DrawThumbnail(ByVal graf As System.Drawing.Graphics, ByVal wi As Integer, ByVal hi As Integer)
        graf.DrawImage(m_bmpThumbnail, 0, 0, wi, hi)
    End Sub

    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean
        ' Computed at origin 0,0, so the tops written below are offsets inside the object's own
        ' box.
        RecalcRectangles(New Rectangle(0, 0, w, h))

        MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)
        fio.WriteString("#" + userid + "Grid {position:absolute;top:0px;left:0px;width:100%;height:" + m_rectGrid.Height.ToString + "px;}")
        fio.WriteString("#" + userid + "GridControls {position:absolute;top:" + m_rectGridControls.Top.ToString + "px;left:0px;width:100%;height:" + m_rectGridControls.Height.ToString + "px;}")
        fio.WriteString("#" + userid + "Slide {position:absolute;top:0px;left:0px;width:100%;height:" + m_rectSlide.Height.ToString + "px;}")
        ' The description and thumbnail strip heights are fixed at 32 and 75 here, while their
        ' tops follow the current flags.
        fio.WriteString("#" + userid + "SlideDesc {position:absolute;top:" + m_rectSlideDesc.Top.ToString + "px;left:0px;width:100%;height:32px;}")
        fio.WriteString("#" + userid + "SlideFrise {position:absolute;top:" + m_rectSlideFrise.Top.ToString + "px;left:0px;width:100%;height:75px;}")
        fio.WriteString("#" + userid + "SlideControls {position:absolute;top:0px;left:0px;width:100%;height:24px;display:none;}")

        Return True
    End Function
    ''' <summary>
    ''' The ids written here match the CSS rules from ExportCSSObject; Slide2 gets no rule there.
    ''' </summary>
    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean
        fio.WriteString("<DIV id='" + userid + "'>")

        fio.WriteString("<DIV id='" + userid + "Grid'></DIV>")
        fio.WriteString("<DIV id='" + userid + "GridControls'></DIV>")
        fio.WriteString("<DIV id='" + userid + "Slide2'></DIV>")
        fio.WriteString("<DIV id='" + userid + "Slide'></DIV>")
        fio.WriteString("<DIV id='" + userid + "SlideDesc'></DIV>")
        fio.WriteString("<DIV id='" + userid + "SlideFrise'></DIV>")
        fio.WriteString("<DIV id='" + userid + "SlideControls'></DIV>")


        fio.WriteString("</DIV>")
        Return True
    End Function

    ''' <summary>
    ''' Writes a Photos array and a DormeLin(...) call, then copies the PNG files from Lib\DormeLin
    ''' next to the executable into the web path's DormeLin folder. strBaseParam must split into at
    ''' least six comma tokens, since tokens 1, 2, 3 and 5 are used.
    ''' </summary>
    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        Dim tokens As String() = VBHelpers.LMSplitString(strBaseParam, ",")
        fio.WriteString("var Photos=new Array();")
        For i = 0 To (m_images.Count - 1)
            Dim currImage As GalImage = m_images(i)
            Dim thumbfilename = currImage.thumbfilename
            Dim webfilename = currImage.webfilename

            ' The web image is loaded only to get its pixel size for the script, then cleared.
            Dim bmp As CBmp = New CBmp(webfilename)
            Dim widthImage As Integer = bmp.Width
            Dim heightImage As Integer = bmp.Height
            thumbfilename = m_kernel.FileToRelatifPathWeb(thumbfilename)
            webfilename = m_kernel.FileToRelatifPathWeb(webfilename)
            Dim l_filterpack = m_kernel.EffectIdFunctionName(currImage.effectid)
            ' l_filterpack is written without quotes, so it goes into the script as an expression.
            ' Backslashes, double quotes and line breaks in the description are escaped so the
            ' string literal stays closed and reads back as typed.
            fio.WriteString("Photos[" + CStr(i) + "]= new Photo(""" + thumbfilename + """,""" + webfilename + """," + CStr(widthImage) + "," + CStr(heightImage) + ",""" + currImage.description.Replace("\", "\\").Replace("""", "\""").Replace(vbCr, "\r").Replace(vbLf, "\n") + """," + l_filterpack + ");")
            bmp.Clear()
            bmp = Nothing
        Next

        Dim strMode As String
        If Me.galStyle = GALLERY_STYLE.MOSAIC Then
            strMode = "Mosaic"
        Else
            strMode = "Slide"
        End If
        ' Arguments are positional: id, four base tokens, the Photos array, delay, mode, relative
        ' web path, object height, then the ten options as 1/0.
        Dim ligne As String = "LMObjects[objindex++] = DormeLin(""" + userid + """," + tokens(1) + "," + tokens(2) + "," + tokens(3) + "," + tokens(5) + ",Photos,"
        Dim path As String = m_kernel.WebPath
        path = m_kernel.FileToRelatifPathWeb(path)
        ligne += CStr(delay) + ",""" + strMode + """, """ + path + """, " + CStr(m_objectwrp.h) + ", " + CStr(-CInt(Me.ShowMultipage)) + ", " + CStr(-CInt(Me.ShowPageNumbers)) + ", " + CStr(-CInt(Me.ShowDescription)) + ", " + CStr(-CInt(Me.AutoStartSlideshow)) + ", " + CStr(-CInt(Me.ShowFriseThumbnail)) + ", " + CStr(-CInt(Me.AllowPopup)) + ", " + CStr(-CInt(Me.UseHalves)) + ", " + CStr(-CInt(Me.FullPage)) + ", " + CStr(-CInt(Me.ForceView)) + ", " + CStr(-CInt(Me.AllowLoop)) + ", " + CStr(-CInt(Me.AllowStretch)) + ");"
        fio.WriteString(ligne)

        path = m_kernel.WebPath + "DormeLin\"
        IO.Directory.CreateDirectory(path)
        ' Any error while copying is ignored; the script line has already been written, so the
        ' export still returns True.
        Try
            Dim fileinfo As New IO.FileInfo(Application.ExecutablePath)
            Dim pngfiles As String() = (IO.Directory.GetFiles(fileinfo.DirectoryName + "\Lib\DormeLin", "*.png"))
            For Each pngfile As String In pngfiles
                fileinfo = New IO.FileInfo(pngfile)
                If Not (IO.File.Exists(pngfile)) Then
                Else
                    ' Existing files in the DormeLin folder are overwritten.
                    IO.File.Copy(pngfile, path + fileinfo.Name, True)
                End If
            Next
        Catch ex As Exception

        End Try

        Return True
    End Function


    Public Overrides Function GetPresetName() As String
        Return "Gal"
    End Function

    Public Overrides Function GetPropertyClass() As Object
        Return m_netcomclass
    End Function

    ''' <summary>
    ''' Keeps one tab control per DLL name in m_tabelems. The first call builds and initialises it,
    ''' and later calls reuse it through Reset with this object.
    ''' </summary>
    Public Overrides Sub ShowTabElement(ByVal tab As System.Windows.Forms.TabPage)
        Dim tabsub As TabGalerie

        If (Not m_tabelems.ContainsKey(m_objectwrp.dllname)) Then

            tabsub = New TabGalerie(Me, m_objectwrp)
            tabsub.BackColor = Color.FromKnownColor(KnownColor.Control)
            tabsub.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
            tabsub.Init()
            m_tabelems.Add(m_objectwrp.dllname, tabsub)
        Else
            tabsub = m_tabelems.Item(m_objectwrp.dllname)
            tabsub.Reset(Me, m_objectwrp)
        End If
        tab.Controls.Add(tabsub)
    End Sub

    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        tab.Init(m_objectwrp, "Gal")
        tab.Visible = True
    End Sub

    ''' <summary>
    ''' obj must be an OBJGal or the cast throws. Images are copied into new GalImage entries, so
    ''' later edits on either object do not touch the other's list.
    ''' </summary>
    Public Overrides Sub CopyFrom(ByVal obj As KernelManageObject.CLMManageObject)
        Dim objfrom As OBJGal = obj
        delay = objfrom.delay
        galStyle = objfrom.galStyle
        ShowFriseThumbnail = objfrom.ShowFriseThumbnail

        ShowDescription = objfrom.ShowDescription
        AutoStartSlideshow = objfrom.AutoStartSlideshow
        ShowMultipage = objfrom.ShowMultipage
        ShowPageNumbers = objfrom.ShowPageNumbers
        AllowPopup = objfrom.AllowPopup
        UseHalves = objfrom.UseHalves
        FullPage = objfrom.FullPage
        ForceView = objfrom.ForceView
        AllowLoop = objfrom.AllowLoop
        AllowStretch = objfrom.AllowStretch

        m_images.Clear()
        For i = 0 To objfrom.m_images.Count - 1
            Dim img As New GalImage
            img.description = objfrom.m_images(i).description
            img.webfilename = objfrom.m_images(i).webfilename
            img.thumbfilename = objfrom.m_images(i).thumbfilename
            img.effectid = objfrom.m_images(i).effectid
            m_images.Add(img)
        Next

    End Sub
    ''' <summary>
    ''' Size given to a new gallery object.
    ''' </summary>
    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        w = 500
        h = 400
    End Sub

    Public Overrides Function WantLink() As Integer
        Return 0
    End Function

    Public Overrides Function WantDefaultMouseEvents() As Boolean
        Return False
    End Function

    Public Overrides Function WantDefaultVisualActions() As Boolean
        Return True
    End Function
    Public Overrides Function WantDefaultControlBarActions() As Boolean
        Return False
    End Function
#End Region


#Region "GalImage"

    ''' <summary>
    ''' Paths are absolute in memory and relative in the page file; effectid is the kernel's effect
    ''' id that Save and Load map to a DLL id and version.
    ''' </summary>
    Public Class GalImage
        Public description As String
        Public webfilename As String
        Public thumbfilename As String
        Public effectid As Integer
    End Class
#End Region
    ''' <summary>
    ''' Walks the list from last to first. Any existing web or thumbnail file whose folder differs
    ''' from photos\ (compared case-insensitively via ToUpper) is copied there, overwriting, and the
    ''' entry is repointed. A web file without a thumbnail then gets a 100x75 JPEG at the stored
    ''' thumbnail path.
    ''' </summary>
    Public Sub ManageDependencies()
        Dim l_pagepath As String = m_kernel.WebPath + "photos\"
        IO.Directory.CreateDirectory(l_pagepath)

        Dim l_resource As String
        Dim l_subpath As String
        Dim l_respath As String
        Dim l_respathup As String
        Dim l_newname As String
        Dim l_newpath As String

        For i As Integer = m_images.Count - 1 To 0 Step -1
            Dim image As GalImage = m_images(i)

            If (IO.File.Exists(image.webfilename)) Then
                l_resource = image.webfilename
                Dim fileinfo As New IO.FileInfo(l_resource)
                l_newname = fileinfo.Name
                l_respath = fileinfo.DirectoryName + "\"

                l_respathup = l_respath.ToUpper
                l_subpath = l_pagepath.ToUpper

                If (l_respathup <> l_subpath) Then

                    l_newpath = l_pagepath + l_newname
                    IO.File.Copy(image.webfilename, l_newpath, True)
                    image.webfilename = l_newpath
                End If
            End If

            If (IO.File.Exists(image.thumbfilename)) Then
                l_resource = image.thumbfilename
                Dim fileinfo As New IO.FileInfo(l_resource)
                l_newname = fileinfo.Name
                l_respath = fileinfo.DirectoryName + "\"

                l_respathup = l_respath.ToUpper
                l_subpath = l_pagepath.ToUpper

                If (l_respathup <> l_subpath) Then
                    l_newpath = l_pagepath + l_newname
                    IO.File.Copy(image.thumbfilename, l_newpath, True)
                    image.thumbfilename = l_newpath

                End If
            End If

            Dim thumbexists As Boolean = System.IO.File.Exists(image.thumbfilename)

            If (IO.File.Exists(image.webfilename) And Not thumbexists) Then
                Dim bmp As CBmp = New CBmp(image.webfilename)
                ' A web image that fails to load ends the whole pass, so entries earlier in the
                ' list are not processed.
                If Not bmp.Active Then Exit Sub
                ProcessImage(bmp, image.thumbfilename, 100, 75)

            End If
        Next

    End Sub
    ''' <summary>
    ''' Strip height for the chosen layout: 32 px, or 0 when hidden. Mosaic depends on ShowMultipage
    ''' and slide on ShowDescription.
    ''' </summary>
    Public Function GetControlHeight(ByVal Mosaic As Boolean) As Integer
        If (Mosaic) Then
            If (Me.ShowMultipage) Then Return 32 Else Return 0
        Else
            If (Me.ShowDescription) Then Return 32 Else Return 0
        End If
    End Function

    ''' <summary>
    ''' 75 matches the thumbnail height used by the strip and by ProcessImage.
    ''' </summary>
    Public Function GetFriseThumbnailHeight() As Integer
        If Me.ShowFriseThumbnail Then Return 75 Else Return 0
    End Function

    Public Function GetImageCount() As Integer
        Return m_images.Count
    End Function

    ''' <summary>
    ''' No bounds check; an index outside the list throws from the ArrayList.
    ''' </summary>
    Public Sub GetImageFileAt(ByVal idx As Integer, ByRef filename As String, ByRef description As String, ByRef effectid As Integer)
        filename = m_images(idx).webfilename
        description = m_images(idx).description
        effectid = m_images(idx).effectid
    End Sub

    ''' <summary>
    ''' Scales by the larger of the two ratios so the result fits the box and keeps its aspect.
    ''' Examples: 1000x500 into 100x75 gives ratios 10 and 6.67 and a size of 100x50; 50x30 is
    ''' scaled up to 100x60. The bitmap is resized in place and always saved as JPEG.
    ''' </summary>
    Public Sub ProcessImage(bmp As CBmp, destFilename As String, fitSizeW As Integer, fitSizeH As Integer)
        Dim widthImage As Integer = bmp.Width
        Dim heightImage As Integer = bmp.Height
        Dim r_width As Integer
        Dim r_height As Integer

        Dim ratio As Double = Math.Max(widthImage / fitSizeW, heightImage / fitSizeH)

        r_width = widthImage / ratio
        r_height = heightImage / ratio

        bmp.BitmapResize(r_width, r_height)
        bmp.Export(destFilename, Imaging.ImageFormat.Jpeg)
    End Sub

    ''' <summary>
    ''' Targets photos\&lt;base name&gt; with the original extension only for jpg, jpeg, png or gif
    ''' when imagesize is 0, else .jpg. It writes a thumbnail, writes the web file unless the target
    ''' equals the source, adds an entry and returns the web path. If the source cannot be loaded,
    ''' it returns the source path and adds nothing.
    ''' </summary>
    Public Overloads Function AddImageFile(ByVal filename As String, ByVal imagesize As Integer) As String
        Dim l_pagepath As String = m_kernel.WebPath + "photos\"
        Dim l_newname As String
        Dim l_fileinfo As New IO.FileInfo(filename)
        l_newname = l_fileinfo.Name
        Dim l_rootFilename = l_newname.Substring(0, l_newname.Length - l_fileinfo.Extension.Length)
        Dim l_webFilename As String = l_pagepath + l_rootFilename
        Dim l_extension = l_fileinfo.Extension.ToLower

        If imagesize = 0 Then
            If l_extension = ".jpg" Or l_extension = ".jpeg" Or l_extension = ".png" Or l_extension = ".gif" Then
                l_webFilename += l_extension
            Else
                l_webFilename += ".jpg"
            End If
        Else
            l_webFilename += ".jpg"
        End If

        PathUtilities.ValidateNameForFTP(l_webFilename, m_kernel.WebPath)


        Dim bSameFile As Boolean = False
        ' Plain case-sensitive comparison; when equal, the source already sits at the target, so
        ' only the thumbnail is written.
        If l_webFilename = filename Then bSameFile = True

        If Not bSameFile Then
            Dim i = 1
            Dim l_finalname As String = l_webFilename

            ' A taken name gets _1, _2 and so on, with the web file's extension, until the name and
            ' its thumbnail's name are free.
            While IO.File.Exists(l_finalname) Or IO.File.Exists(ThumbFilenameOf(l_finalname))
                ' A taken photos\beach.jpg, or a taken photos\beach_thumb.jpg, leads to
                ' photos\beach_1.jpg, then _2, and so on.
                l_finalname = l_pagepath + l_rootFilename + "_" + CStr(i) + IO.Path.GetExtension(l_webFilename)
                i = i + 1
            End While

            l_webFilename = l_finalname
        End If
        Dim l_thumbFilename As String = ThumbFilenameOf(l_webFilename)
        IO.Directory.CreateDirectory(l_pagepath)


        Dim bmp As CBmp
        bmp = New CBmp(filename)
        If Not bmp.Active Then Return filename
        ProcessImage(bmp, l_thumbFilename, 100, 75)

        If Not bSameFile Then
            ' Re init bitmap for web since thumb has been destroyed
            bmp = New CBmp(filename)

            If imagesize = 0 Then
                'Copy file if same extension, no resize
                If l_extension = ".jpg" Or l_extension = ".jpeg" Or l_extension = ".png" Or l_extension = ".gif" Then
                    ' Copied without overwrite; the loop above has already made sure the name is
                    ' free.
                    IO.File.Copy(filename, l_webFilename)
                Else
                    l_extension = ".jpg"
                    Dim w As Integer = bmp.Width
                    Dim h As Integer = bmp.Height
                    ' Fitting into the image's own size gives ratio 1, so the file is only
                    ' re-encoded as JPEG.
                    ProcessImage(bmp, l_webFilename, w, h)
                End If
            Else
                'force saving in jpg if resize
                l_extension = ".jpg"
                ' Fits inside an imagesize square, e.g. 1600x1200 with 800 gives 800x600.
                ProcessImage(bmp, l_webFilename, imagesize, imagesize)
            End If

        End If


        Dim currImage As GalImage = New GalImage
        ' l_extension is ".jpg" whenever the file was converted, so the description matches the
        ' written file's extension.
        currImage.description = l_rootFilename + l_extension
        currImage.thumbfilename = l_thumbFilename
        currImage.webfilename = l_webFilename
        m_images.Add(currImage)

        Return l_webFilename
    End Function

    ''' <summary>
    ''' Replaces everything from the last dot, e.g. photos\a.png gives photos\a_thumb.jpg. a.png and
    ''' a.jpg would share one thumbnail, which is why AddImageFile checks the thumbnail name as
    ''' well.
    ''' </summary>
    Private Function ThumbFilenameOf(ByVal webFilename As String) As String
        Return webFilename.Substring(0, webFilename.LastIndexOf(".")) + "_thumb.jpg"
    End Function

    ''' <summary>
    ''' Out-of-range indexes are ignored; only the list entry goes, and the files stay on disk.
    ''' </summary>
    Public Sub RemoveImageFileAt(ByVal idx As Integer)
        If (m_images.Count <= 0) Then Exit Sub
        If (idx < 0) Then Exit Sub
        If (idx > m_images.Count - 1) Then Exit Sub
        m_images.RemoveAt(idx)
    End Sub

    ''' <summary>
    ''' Swaps the entry with the one before it; index 0 or an out-of-range index does nothing.
    ''' </summary>
    Public Sub MoveUp(ByVal idx As Integer)
        If (m_images.Count <= 0) Then Exit Sub
        If (idx > m_images.Count - 1) Then Exit Sub
        If (idx < 1) Then Exit Sub

        Dim tmpobj As Object = m_images(idx)
        m_images(idx) = m_images(idx - 1)
        m_images(idx - 1) = tmpobj
    End Sub

    ''' <summary>
    ''' Swaps the entry with the one after it; the last index or an out-of-range index does nothing.
    ''' </summary>
    Public Sub MoveDown(ByVal idx As Integer)
        If (m_images.Count <= 0) Then Exit Sub
        If (idx > m_images.Count - 2) Then Exit Sub
        If (idx < 0) Then Exit Sub

        Dim tmpobj As Object = m_images(idx)
        m_images(idx) = m_images(idx + 1)
        m_images(idx + 1) = tmpobj
    End Sub

    ''' <summary>
    ''' Out-of-range indexes are ignored; the file paths are left unchanged.
    ''' </summary>
    Public Sub SetImageSpecAt(ByVal idx As Integer, ByVal description As String, ByVal effectid As Integer)
        If (idx < 0) Then Exit Sub
        If (idx > m_images.Count - 1) Then Exit Sub
        If (m_images.Count <= 0) Then Exit Sub

        m_images(idx).description = description
        m_images(idx).effectid = effectid
    End Sub

    Public Overrides Sub SizeChange(ByRef xi As Integer, ByRef yi As Integer, ByRef wi As Integer, ByRef hi As Integer)

    End Sub

    Public Overrides Sub SetTabPosition(ByVal tab As Object)
        tab.InitTP(m_objectwrp, True, True, True, False, False, True, True, True, True)
        tab.Visible = True
    End Sub

End Class
