Imports DormeLin

''' <summary>The gallery's part of the page file, as the host saves and opens it.</summary>
Public Class PageFileTests
    ''' <summary>
    ''' Backslashes become slashes so paths compare equal whichever separator the page file or the
    ''' platform used.
    ''' </summary>
    Private Shared Function Slashed(ByVal path As String) As String
        Return path.Replace("\"c, "/"c)
    End Function

    <Fact>
    Public Sub SavedGalleryOpensWithTheSameSettingsAndPictures()
        Dim page As HostPage = PageWithPictures(Color.Red, Color.Blue)
        Dim g As OBJGal = Gal(page)
        ' Style, delay and several flags move away from a new gallery's values, so the reopened
        ' page can only match if each was written and read back.
        g.galStyle = OBJGal.GALLERY_STYLE.SLIDE
        g.delay = 7000
        g.ShowFriseThumbnail = False
        g.AutoStartSlideshow = True
        g.UseHalves = False
        g.ForceView = True
        g.AllowStretch = True
        g.SetImageSpecAt(0, "first", 16)
        ' The second picture has an empty description, so an empty line must survive the round
        ' trip. The ids 16 and 19 must come back unchanged.
        g.SetImageSpecAt(1, "", 19)
        Assert.True(page.Save())
        ' Picture paths are saved relative to the site, with backslashes, whatever separator the
        ' platform uses.
        Assert.Contains("photos\p0.png", File.ReadAllLines(page.PageFile))

        ' A new HostPage on the same file ensures nothing is carried over in memory from the first
        ' page.
        Dim again As New HostPage(page.PageFile)
        Assert.True(again.Open())
        Dim h As OBJGal = Gal(again)
        Assert.Equal(OBJGal.GALLERY_STYLE.SLIDE, h.galStyle)
        Assert.Equal(7000, h.delay)
        ' The expected values line up by position with the ten flags on the right. The flags left
        ' untouched above show what a new gallery starts with.
        Assert.Equal({False, True, True, True, True, False, True, True, True, True},
                     {h.ShowFriseThumbnail, h.ShowDescription, h.AutoStartSlideshow, h.ShowMultipage, h.ShowPageNumbers, h.UseHalves, h.AllowPopup, h.FullPage, h.ForceView, h.AllowStretch})
        Assert.Equal(2, h.GetImageCount())
        For i As Integer = 0 To 1
            Assert.Equal(g.m_images(i).description, h.m_images(i).description)
            Assert.Equal(Slashed(g.m_images(i).webfilename), Slashed(h.m_images(i).webfilename))
            Assert.Equal(Slashed(g.m_images(i).thumbfilename), Slashed(h.m_images(i).thumbfilename))
            Assert.Equal(g.m_images(i).effectid, h.m_images(i).effectid)
        Next
    End Sub

    <Fact>
    Public Sub OlderPagesKeepTheDefaultsOfWhatTheyLack()
        Dim old As OBJGal = Gal(OpenPage(NewSite(), "7.0.0.0", "GALERIE {", "1", "4", "0", "1", "old", "photos\a.png", "photos\a_thumb.jpg", "}"))
        Assert.Equal(OBJGal.GALLERY_STYLE.SLIDE, old.galStyle)
        Assert.Equal(4000, old.delay)
        Assert.True(old.ShowFriseThumbnail)
        Assert.Equal("old", old.m_images(0).description)
        Assert.Equal(0, old.m_images(0).effectid)

        Dim fourFlags As OBJGal = Gal(OpenPage(NewSite(), "8.1.0.0", "GALERIE {", "0", "6000", "0", "0 1 0 0", "0", "}"))
        Assert.False(fourFlags.ShowFriseThumbnail)
        Assert.Equal({False, True, False, False}, {fourFlags.ShowDescription, fourFlags.AutoStartSlideshow, fourFlags.ShowMultipage, fourFlags.ShowPageNumbers})
        Assert.Equal({True, True, True, False, True, False}, {fourFlags.AllowPopup, fourFlags.UseHalves, fourFlags.FullPage, fourFlags.ForceView, fourFlags.AllowLoop, fourFlags.AllowStretch})
    End Sub

    <Fact>
    Public Sub ImageBlockCutByBraceKeepsTheWholeImagesBeforeIt()
        ' The count says two pictures, but the brace comes where the second picture's effect lines
        ' would be. Only the complete first picture is kept, and its effect name LMFadeIn is read
        ' as id 16.
        Dim g As OBJGal = Gal(OpenPage(NewSite(), "8.0.0.0", "GALERIE {", "0", "3000", "1", "2",
                                      "a", "photos\a.png", "photos\a_thumb.jpg", "1", "LMFadeIn",
                                      "b", "photos\b.png", "photos\b_thumb.jpg", "}"))
        Assert.Equal(1, g.GetImageCount())
        Assert.Equal(16, g.m_images(0).effectid)
    End Sub

    <Fact>
    Public Sub FlagsLineOfFiveFlagsMakesThePageUnreadable()
        Dim site As String = NewSite()
        ' A flags line with five values where four are expected makes Open return False, rather
        ' than reading part of the page.
        File.WriteAllLines(site & "page.txt", {"8.1.0.0", "GALERIE {", "0", "3000", "1", "1 1 1 1 1", "0", "}"})
        Assert.False(New HostPage(site & "page.txt").Open())
    End Sub

    <Fact>
    Public Sub OpeningMovesOutsidePicturesIntoPhotosAndRebuildsMissingThumbnails()
        Dim site As String = NewSite()
        Dim outside As String = MakePicture(NewSite(), "far.png", 400, 300, Color.Green)
        ' The picture lies in another folder and its thumbnail does not exist. Opening copies the
        ' picture into the site's photos folder, points the entry there, and makes the thumbnail
        ' again from the 400 by 300 picture at 100 by 75.
        Dim g As OBJGal = Gal(OpenPage(site, "8.1.0.0", "GALERIE {", "0", "3000", "1", "1 1 1 1", "1", "far", outside, "photos\far_thumb.jpg", "1", "NULL", "}"))
        Assert.Equal(Slashed(site & "photos/far.png"), Slashed(g.m_images(0).webfilename))
        Assert.True(File.Exists(site & "photos/far.png"))
        Assert.Equal(New Size(100, 75), PictureSize(site & "photos/far_thumb.jpg"))
    End Sub

    <Fact>
    Public Sub AddedPicturesGetSafeFreeNamesInPhotos()
        Dim page As HostPage = OpenPage(NewSite())
        Dim source As String = MakePicture(NewSite(), "my pic.png", 80, 60, Color.Red)
        ' The space in "my pic.png" becomes an underscore. The second file, already named
        ' my_pic.png, finds that name taken and gets the suffix _1.
        Dim first As String = Gal(page).AddImageFile(source, 0)
        Dim second As String = Gal(page).AddImageFile(MakePicture(NewSite(), "my_pic.png", 80, 60, Color.Blue), 0)
        Assert.Equal(Slashed(page.Kernel.WebPath & "photos/my_pic.png"), Slashed(first))
        Assert.Equal(Slashed(page.Kernel.WebPath & "photos/my_pic_1.png"), Slashed(second))
        ' Another format under a taken name leaves the thumbnails of the others as they are.
        Dim third As String = Gal(page).AddImageFile(MakePicture(NewSite(), "my_pic.jpg", 80, 60, Color.Green), 0)
        ' Names clash by base name across extensions, so the jpg gets _2 rather than my_pic, whose
        ' thumbnail name my_pic_thumb.jpg is already used.
        Assert.Equal(Slashed(page.Kernel.WebPath & "photos/my_pic_2.jpg"), Slashed(third))
        ' Size 0 copies the file byte for byte instead of re-encoding it.
        Assert.Equal(File.ReadAllBytes(source), File.ReadAllBytes(first))
        ' Even an 80 by 60 source gets a 100 by 75 thumbnail.
        Assert.Equal(New Size(100, 75), PictureSize(page.Kernel.WebPath & "photos/my_pic_thumb.jpg"))
    End Sub
End Class
