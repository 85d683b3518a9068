Imports DormeLin

''' <summary>The plug-in's screens read their layout and words from their resources.</summary>
Public Class ScreenTests
    ''' <summary>Every control has a size and lies inside its parent; every caption has words.</summary>
    Private Shared Sub AssertLaidOut(ByVal parent As Control)
        ' Recursion stops at UCImageList controls; their insides are checked by a separate call on
        ' the list itself.
        For Each c As Control In parent.Controls
            Assert.False(c.Width = 0 Or c.Height = 0, c.Name & " has no size")
            Assert.True(c.Right <= parent.ClientSize.Width And c.Bottom <= parent.ClientSize.Height, c.Name & " lies outside " & parent.Name)
            ' Buttons, check boxes and radio buttons must all have text. Only labels whose names
            ' start with "lbl" may be blank.
            If TypeOf c Is ButtonBase Or (TypeOf c Is Label And Not c.Name.StartsWith("lbl")) Then Assert.NotEmpty(c.Text)
            If TypeOf c IsNot UCImageList Then AssertLaidOut(c)
        Next
    End Sub

    <Fact>
    Public Sub EveryScreenOpensLaidOutWithItsCaptions()
        Using form As HostForm = OpenWindow(OpenPage(NewSite())), sizes As New FormImageSize(form.Page.Kernel), bar As New FormPbar, drop As New FormNCCFilenames
            Dim t As TabGalerie = Tab(form)
            For Each page As TabPage In t.TabControl1.TabPages
                ' Each tab is selected before its page is measured, so the page has been shown and
                ' laid out.
                t.TabControl1.SelectedTab = page
                Assert.NotEmpty(page.Text)
                AssertLaidOut(page)
            Next
            AssertLaidOut(t.UcImageList1)
            Assert.Equal({"Picture", "Description", "Effect"}, t.UcImageList1.ListView1.Columns.Cast(Of ColumnHeader).Select(Function(h) h.Text))
            ' The counts of images in the list's three image lists come from its resources.
            Assert.Equal({4, 5, 7}, {t.UcImageList1.ImageUtilList.Images.Count, t.UcImageList1.ImageList1.Images.Count, t.UcImageList1.ImageList2.Images.Count})
            For Each f As Form In {sizes, bar, drop}
                f.Show()
                AssertLaidOut(f)
            Next
            ' A size dialog that has not been answered reports 0, meaning the original size.
            Assert.Equal(0, sizes.GetImageSize())
        End Using
    End Sub
End Class
