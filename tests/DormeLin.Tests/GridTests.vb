Imports System.ComponentModel
Imports System.Reflection
Imports DormeLin

''' <summary>The gallery's properties in the host's property grid.</summary>
Public Class GridTests
    ''' <summary>
    ''' Climbs from the selected grid item to the root, then keys every item two levels down (each
    ''' entry under each category) by its label. A label that appears twice would make Add throw, so
    ''' the checks below depend on labels being unique across categories.
    ''' </summary>
    Private Shared Function Entries(ByVal form As HostForm) As Dictionary(Of String, GridItem)
        Dim root As GridItem = form.Grid.SelectedGridItem
        While root.Parent IsNot Nothing
            root = root.Parent
        End While
        Dim found As New Dictionary(Of String, GridItem)
        For Each category As GridItem In root.GridItems
            For Each entry As GridItem In category.GridItems
                found.Add(entry.Label, entry)
            Next
        Next
        Return found
    End Function

    <Fact>
    Public Sub GridListsTheGalleryPropertiesThroughObjectPropertyDescriptor()
        Using form As HostForm = OpenWindow(OpenPage(NewSite()))
            Dim found As Dictionary(Of String, GridItem) = Entries(form)
            ' Sorting the keys makes the check independent of category and display order, so the
            ' grid must hold exactly these three entries.
            Assert.Equal({"GalleryStyle", "Pictures", "SlideDelay"}, found.Keys.OrderBy(Function(k) k))
            Assert.All(found.Values, Sub(entry) Assert.IsType(Of ObjectPropertyDescriptor)(entry.PropertyDescriptor))
            ' Other entries may be read-only, but the delay must be editable through its
            ' descriptor.
            Assert.False(found("SlideDelay").PropertyDescriptor.IsReadOnly)
        End Using
    End Sub

    <Fact>
    Public Sub StyleAndDelayChoicesChangeTheObjectAndItsPage()
        Dim page As HostPage = OpenPage(NewSite())
        Dim redraws As Integer = 0
        ' The counter is attached before the window opens, so every PropertyChanged from the
        ' kernel during the test is counted.
        AddHandler page.Kernel.PropertyChanged, Sub(name) redraws += 1
        Using form As HostForm = OpenWindow(page)
            Dim found As Dictionary(Of String, GridItem) = Entries(form)
            Dim style As PropertyDescriptor = found("GalleryStyle").PropertyDescriptor
            Dim delay As PropertyDescriptor = found("SlideDelay").PropertyDescriptor
            ' The converters offer fixed choices as strings, and the matching grid item is passed
            ' as the context. Both lists must match in content and in order.
            Assert.Equal({"Mosaic", "Slideshow"}, style.Converter.GetStandardValues(found("GalleryStyle")).Cast(Of String))
            Assert.Equal({"2", "5", "10", "20"}, delay.Converter.GetStandardValues(found("SlideDelay")).Cast(Of String))
            Dim props As Object = form.Grid.SelectedObject
            ' Each value is set through its descriptor on the grid's selected object, as the grid
            ' does, and each set must raise exactly one PropertyChanged, hence two in all.
            style.SetValue(props, "Slideshow")
            delay.SetValue(props, "5")
            Assert.Equal(2, redraws)
            Assert.True(page.Save())
            ' Skipping the version line and "GALERIE {" leaves the style and the delay:
            ' "Slideshow" is saved as 1, and the delay choice "5" as 5000.
            Assert.Equal({"1", "5000"}, File.ReadAllLines(page.PageFile).Skip(2).Take(2))
            ' A single undo takes back only the newest change, the delay, which returns to the
            ' 4000 a new page starts with.
            page.Kernel.UndoClick()
            Assert.Equal(4000, Gal(page).delay)
        End Using
    End Sub

    ''' <summary>Deletes the first picture in the drop-down, then closes it with the given button.</summary>
    Private Shared Function DeleteFirstThen(ByVal ok As Boolean) As Func(Of Form, Boolean)
        Return Function(f)
                   ' Returning False for any other form lets WithDialogs offer this answer to the
                   ' next open form.
                   Dim d As FormNCCFilenames = TryCast(f, FormNCCFilenames)
                   If d Is Nothing Then Return False
                   d.UcImageList1.ListView1.Items(0).Selected = True
                   d.UcImageList1.ButDelItemListbox.PerformClick()
                   If ok Then d.ButOk.PerformClick() Else d.ButCancel.PerformClick()
                   Return True
               End Function
    End Function

    <Fact>
    Public Sub PicturesDropDownKeepsOnOkAndRevertsOnCancel()
        Dim page As HostPage = PageWithPictures(Color.Red, Color.Green, Color.Blue)
        Using form As HostForm = OpenWindow(page)
            ' The grid's private view is fetched by reflection because EditValue needs it to open
            ' the drop-down. The field name must match the PropertyGrid in use, or GetField yields
            ' Nothing and GetValue throws.
            Dim view As Object = GetType(PropertyGrid).GetField("property_grid_view", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form.Grid)
            Dim edit As Action = Sub()
                                     ' The entry is looked up again on each call, so the edit
                                     ' always goes to the grid's current item.
                                     Dim pictures As GridItem = Entries(form)("Pictures")
                                     pictures.GetType().GetMethod("EditValue", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pictures, {view})
                                 End Sub
            ' OK keeps the deletion, so three pictures become two.
            WithDialogs(edit, DeleteFirstThen(True))
            Assert.Equal(2, Gal(page).GetImageCount())
            ' The gallery's tab shows the pictures as they now are, and an edit there goes to the one it shows.
            Dim list As UCImageList = Tab(form).UcImageList1
            Assert.Equal({"p1.png", "p2.png"}, list.ListView1.Items.Cast(Of ListViewItem).Select(Function(row) row.Text))
            list.ListView1.Items(0).Selected = True
            list.TextDescription.Text = "X"
            ' Enter commits the description to the row the list shows first, now p1.png, not to
            ' the deleted p0.png.
            Raise(list.TextDescription, "OnKeyUp", New KeyEventArgs(Keys.Enter))
            Assert.Equal({"X", "p2.png"}, {Gal(page).m_images(0).description, Gal(page).m_images(1).description})
            ' Cancel undoes the deletion made inside the dialog, so the count stays at two and
            ' p1.png stays first.
            WithDialogs(edit, DeleteFirstThen(False))
            Assert.Equal(2, Gal(page).GetImageCount())
            Assert.EndsWith("p1.png", Gal(page).m_images(0).webfilename)
        End Using
    End Sub
End Class
