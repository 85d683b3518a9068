Imports DormeLin

''' <summary>Each job a user does in the host's window, through the plug-in's tab.</summary>
Public Class WindowTests
    Private Shared Sub Click(ByVal form As HostForm, ByVal name As String)
        ' Host buttons are found by name: "Save" finds the control named ButSave. A missing name
        ' gives Nothing and PerformClick throws.
        CType(form.Controls("But" & name), Button).PerformClick()
    End Sub

    Private Shared Function List(ByVal form As HostForm) As UCImageList
        Return Tab(form).UcImageList1
    End Function

    Private Shared Sub SelectRows(ByVal form As HostForm, ByVal ParamArray rows As Integer())
        ' Rows are let go before others are taken, as a click does, so no two are ever selected by the way.
        For Each item As ListViewItem In List(form).ListView1.Items
            ' Array.IndexOf returns -1 for any row not asked for, so only unwanted rows are let
            ' go.
            If Array.IndexOf(rows, item.Index) < 0 Then item.Selected = False
        Next
        For Each row As Integer In rows
            List(form).ListView1.Items(row).Selected = True
        Next
        ' DoEvents lets the selection handlers run before the caller acts on the new selection.
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub AddingPicturesAsksForFilesAndSizeAndFitsThemIntoPhotos()
        Dim page As HostPage = OpenPage(NewSite())
        Dim source As String = NewSite()
        Dim big As String = MakePicture(source, "big.png", 1600, 1200, Color.Red)
        Dim small As String = MakePicture(source, "small.jpg", 400, 300, Color.Blue)
        Using form As HostForm = OpenWindow(page)
            ' The answers are used in order, the file dialog first, then the size dialog.
            ' Cancelling the size dialog adds nothing, not even the chosen file.
            WithDialogs(Sub() List(form).butFNSelUp.PerformClick(), ChooseFiles(big), ChooseSize(Nothing))
            Assert.Equal(0, Gal(page).GetImageCount())

            ' Choosing 800 scales both pictures to 800 by 600: the 1600 by 1200 is halved and the
            ' 400 by 300 is doubled. The png is stored as big.jpg.
            WithDialogs(Sub() List(form).butFNSelUp.PerformClick(), ChooseFiles(big, small), ChooseSize(800))
            Assert.Equal(2, List(form).ListView1.Items.Count)
            Assert.Equal("big.jpg", List(form).ListView1.Items(0).Text)
            Dim photos As String = page.Kernel.WebPath & "photos/"
            Assert.Equal(New Size(800, 600), PictureSize(photos & "big.jpg"))
            Assert.Equal(New Size(800, 600), PictureSize(photos & "small.jpg"))
            ' The thumbnail of the scaled picture is 100 by 75.
            Assert.Equal(New Size(100, 75), PictureSize(photos & "big_thumb.jpg"))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheSelectedPictures()
        Dim page As HostPage = PageWithPictures(Color.Red, Color.Green, Color.Blue)
        Using form As HostForm = OpenWindow(page)
            ' Rows 0 and 2 are deleted in one click, so only p1.png remains, both in the gallery
            ' and in the list.
            SelectRows(form, 0, 2)
            List(form).ButDelItemListbox.PerformClick()
            Assert.Equal(1, Gal(page).GetImageCount())
            Assert.EndsWith("p1.png", Gal(page).m_images(0).webfilename)
            Assert.Equal(1, List(form).ListView1.Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub UpAndDownMoveThePictureWithItsDescriptionAndEffect()
        Dim page As HostPage = PageWithPictures(Color.Red, Color.Green)
        Using form As HostForm = OpenWindow(page)
            Dim l As UCImageList = List(form)
            For Each row As Integer In {0, 1}
                SelectRows(form, row)
                l.TextDescription.Text = "picture " & row
                Raise(l.TextDescription, "OnKeyUp", New KeyEventArgs(Keys.Enter))
                ' Items 1 and 2 are chosen, so the two pictures end up with different effects.
                l.cboApparitionEffect.SelectedIndex = row + 1
            Next
            Dim effects As Integer() = {Gal(page).m_images(0).effectid, Gal(page).m_images(1).effectid}
            ' Different effects and descriptions make a move that swaps only some fields fail one
            ' of the checks in inOrder.
            Assert.NotEqual(effects(0), effects(1))
            ' For each position, inOrder checks that the file, description, effect and list row
            ' all belong to the picture named in order. For example, {1, 0} means p1 is now first.
            Dim inOrder As Action(Of Integer()) = Sub(order)
                                                      For i As Integer = 0 To 1
                                                          Dim n As Integer = order(i)
                                                          Assert.EndsWith("p" & n & ".png", Gal(page).m_images(i).webfilename)
                                                          Assert.Equal("picture " & n, Gal(page).m_images(i).description)
                                                          Assert.Equal(effects(n), Gal(page).m_images(i).effectid)
                                                          Assert.Equal({"p" & n & ".png", "picture " & n}, {l.ListView1.Items(i).Text, l.ListView1.Items(i).SubItems(1).Text})
                                                      Next
                                                  End Sub
            SelectRows(form, 0)
            ' Up is disabled on the first row. After Down, Down is disabled, so the selection
            ' follows the moved picture to the last row.
            Assert.False(l.ButUp.Enabled)
            l.ButDown.PerformClick()
            inOrder({1, 0})
            Assert.False(l.ButDown.Enabled)
            ' Up and Down are clicked again without reselecting, relying on the selection still
            ' being on the moved picture.
            l.ButUp.PerformClick()
            inOrder({0, 1})
            l.ButDown.PerformClick()
            inOrder({1, 0})
        End Using
    End Sub

    <Fact>
    Public Sub DescriptionIsKeptOnEnterAndRestoredOnEscape()
        Dim page As HostPage = PageWithPictures(Color.Red)
        Using form As HostForm = OpenWindow(page)
            SelectRows(form, 0)
            Dim box As TextBox = List(form).TextDescription
            box.Text = "Sunset"
            ' Enter commits the text to the picture.
            Raise(box, "OnKeyUp", New KeyEventArgs(Keys.Enter))
            Assert.Equal("Sunset", Gal(page).m_images(0).description)
            box.Text = "typo"
            ' Escape restores the last committed text in the box and leaves the picture unchanged.
            Raise(box, "OnKeyUp", New KeyEventArgs(Keys.Escape))
            Assert.Equal("Sunset", box.Text)
            Assert.Equal("Sunset", Gal(page).m_images(0).description)
        End Using
    End Sub

    <Fact>
    Public Sub EffectGoesToEverySelectedPictureAndHidesTheLeftOutIds()
        Dim page As HostPage = PageWithPictures(Color.Red, Color.Green)
        Using form As HostForm = OpenWindow(page)
            Dim combo As ComboBox = List(form).cboApparitionEffect
            Dim names As New List(Of String)
            For Each item As Object In combo.Items
                names.Add(item.ToString())
            Next
            ' The combo lists the effects by name, in this order.
            Assert.Equal({"None", "Fade in", "Slide from left", "Slide from right", "Zoom in", "Slide from top"}, names)
            SelectRows(form, 1)
            ' With only row 1 selected, the choice reaches row 1 alone, so the two effects differ.
            combo.SelectedIndex = names.IndexOf("Fade in")
            Dim chosen As Integer() = {Gal(page).m_images(0).effectid, Gal(page).m_images(1).effectid}
            Assert.NotEqual(chosen(0), chosen(1))
            ' Taking a second row into the selection changes no picture's effect.
            SelectRows(form, 1, 0)
            Assert.Equal(chosen, {Gal(page).m_images(0).effectid, Gal(page).m_images(1).effectid})
            ' With both rows selected, one choice goes to both: "Zoom in" is stored as id 19.
            combo.SelectedIndex = names.IndexOf("Zoom in")
            Assert.Equal({19, 19}, {Gal(page).m_images(0).effectid, Gal(page).m_images(1).effectid})
            ' The list's third column shows the effect by name.
            Assert.Equal("Zoom in", List(form).ListView1.Items(1).SubItems(2).Text)
        End Using
    End Sub

    <Fact>
    Public Sub OptionsOfTheTabSetTheGallery()
        Dim page As HostPage = OpenPage(NewSite())
        Dim g As OBJGal = Gal(page)
        Using form As HostForm = OpenWindow(page)
            Dim t As TabGalerie = Tab(form)
            t.radSlide.Checked = True
            ' Checking the radio button sets the style at once, with no separate commit.
            Assert.Equal(OBJGal.GALLERY_STYLE.SLIDE, g.galStyle)
            ' Boxes and flags are paired by position, so the two arrays must stay in the same
            ' order. Each toggle must flip exactly its own flag, whatever the starting state.
            Dim boxes As CheckBox() = {t.CheckFrise, t.CheckDescription, t.CheckAutoStart, t.CheckMultipage, t.CheckNumbers, t.chkAllowPopup, t.chkHalves, t.chkFullPage, t.chkForceView, t.chkLoop, t.chkStretch}
            Dim flags As Func(Of Boolean())= Function() {g.ShowFriseThumbnail, g.ShowDescription, g.AutoStartSlideshow, g.ShowMultipage, g.ShowPageNumbers, g.AllowPopup, g.UseHalves, g.FullPage, g.ForceView, g.AllowLoop, g.AllowStretch}
            For i As Integer = 0 To boxes.Length - 1
                Dim before As Boolean = flags()(i)
                boxes(i).Checked = Not boxes(i).Checked
                Assert.Equal(Not before, flags()(i))
            Next
            ' After the toggles, CheckNumbers is disabled.
            Assert.False(t.CheckNumbers.Enabled)

            t.txtDelay.Text = "2500"
            ' Enter commits the typed delay of 2500.
            Raise(t.txtDelay, "OnKeyUp", New KeyEventArgs(Keys.Enter))
            Assert.Equal(2500, g.delay)
            t.txtDelay.Text = "9999"
            ' Escape puts back the last committed text.
            Raise(t.txtDelay, "OnKeyUp", New KeyEventArgs(Keys.Escape))
            Assert.Equal("2500", t.txtDelay.Text)
            t.txtDelay.Text = "soon"
            ' Text that is not a number commits 1000.
            Raise(t.txtDelay, "OnKeyUp", New KeyEventArgs(Keys.Enter))
            Assert.Equal(1000, g.delay)
        End Using
    End Sub

    ''' <summary>How many dark pixels the preview has in a band of rows, away from its frame.</summary>
    Private Shared Function DarkPixels(ByVal page As HostPage, ByVal top As Integer, ByVal bottom As Integer) As Integer
        ' The gallery is drawn onto a white 500 by 400 bitmap, and the function counts pixels with
        ' brightness below 0.5 in columns 100 to 400. The bottom row must stay under 400.
        Using bmp As New Bitmap(500, 400), g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            page.Gallery.Draw(g, 0, 0, 500, 400)
            Dim count As Integer = 0
            For y As Integer = top To bottom
                For x As Integer = 100 To 400
                    If bmp.GetPixel(x, y).GetBrightness() < 0.5 Then count += 1
                Next
            Next
            Return count
        End Using
    End Function

    <Fact>
    Public Sub PreviewFollowsBothLayouts()
        Dim page As HostPage = PageWithPictures(Color.Red)
        Dim g As OBJGal = Gal(page)
        g.ShowDescription = False
        ' With descriptions off, the band of rows 370 to 397 still has dark pixels. Turning
        ' ShowMultipage off clears it, so what is drawn there depends on that option alone.
        Assert.True(DarkPixels(page, 370, 397) > 0)
        g.ShowMultipage = False
        Assert.Equal(0, DarkPixels(page, 370, 397))

        g.galStyle = OBJGal.GALLERY_STYLE.SLIDE
        Using bmp As New Bitmap(500, 400), gr As Graphics = Graphics.FromImage(bmp)
            page.Gallery.Draw(gr, 0, 0, 500, 400)
            For Each p As Point In {New Point(250, 150), New Point(50, 360)}
                ' In the slide layout, a strongly red pixel both at the centre and near the lower
                ' left shows the single red picture covers that much of the area.
                Assert.True(bmp.GetPixel(p.X, p.Y).R > 200 And bmp.GetPixel(p.X, p.Y).G < 50)
            Next
        End Using
        ' A stretched slide fills the object's own area, wherever the object stands.
        g.AllowStretch = True
        Using bmp As New Bitmap(500, 400), gr As Graphics = Graphics.FromImage(bmp)
            ' The object is drawn at 100,50 with size 300 by 300. Pixel 110,60 lies just inside
            ' its corner, so red there shows the stretched slide starts at the object's own
            ' origin.
            page.Gallery.Draw(gr, 100, 50, 300, 300)
            Assert.True(bmp.GetPixel(110, 60).R > 200 And bmp.GetPixel(110, 60).G < 50)
        End Using
    End Sub

    <Fact>
    Public Sub SaveThenReopenShowsTheSameGallery()
        Dim page As HostPage = PageWithPictures(Color.Red, Color.Green)
        Using form As HostForm = OpenWindow(page)
            Tab(form).radSlide.Checked = True
            ' The save happens inside the first window. The second window opens a new HostPage on
            ' the same file, so what it shows can only come from the saved file.
            Click(form, "Save")
        End Using
        Using form As HostForm = OpenWindow(New HostPage(page.PageFile))
            Assert.True(Tab(form).radSlide.Checked)
            Assert.Equal(2, List(form).ListView1.Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ExportWritesThePageWithItsStyleLayoutAndScript()
        Dim page As HostPage = PageWithPictures(Color.Red)
        ' The doubled quotes in the description check that the script writes them escaped, as \"
        ' inside its string.
        Gal(page).SetImageSpecAt(0, "say ""hi""", 16)
        Using form As HostForm = OpenWindow(page)
            Click(form, "Export")
        End Using
        Dim html As String = File.ReadAllText(page.Kernel.WebPath & "index.html")
        ' The style rule takes its position and size from the object: 0,0 and 500 by 400.
        Assert.Contains("#Gal1 {position:absolute;left:0px;top:0px;width:500px;height:400px;z-index:1;visibility:visible;}", html)
        Assert.Contains("#Gal1GridControls {position:absolute;top:368px;", html)
        Assert.Contains("<DIV id='Gal1Slide'></DIV>", html)
        Assert.Contains("Photos[0]= new Photo(""photos/p0_thumb.jpg"",""photos/p0.png"",200,150,""say \""hi\"""",LMEffectFadeIn);", html)
        ' The gallery's call carries its name, position, size, the Photos array, the 4000 delay
        ' and the "Mosaic" style.
        Assert.Contains("LMObjects[objindex++] = DormeLin(""Gal1"",0,0,500,1,Photos,4000,""Mosaic"", """", 400, 1, 1, 1, 0, 1, 1, 1, 1, 0, 1, 0);", html)
    End Sub

    <Fact>
    Public Sub UndoPutsBackTheLastChangeAndShowsTheTabAgain()
        Dim page As HostPage = PageWithPictures(Color.Red)
        Using form As HostForm = OpenWindow(page)
            ' The effect count is kept to check that rebuilding the tab on undo does not add items
            ' to the combo again.
            Dim effects As Integer = List(form).cboApparitionEffect.Items.Count
            Tab(form).radSlide.Checked = True
            SelectRows(form, 0)
            List(form).ButDelItemListbox.PerformClick()
            ' Each undo takes back one change, newest first: first the deletion, then the style
            ' change.
            Click(form, "Undo")
            Assert.Equal(1, Gal(page).GetImageCount())
            Assert.Equal(1, List(form).ListView1.Items.Count)
            Click(form, "Undo")
            Assert.Equal(OBJGal.GALLERY_STYLE.MOSAIC, Gal(page).galStyle)
            Assert.True(Tab(form).radMosaic.Checked)
            Assert.Equal(effects, List(form).cboApparitionEffect.Items.Count)
        End Using
    End Sub
End Class
