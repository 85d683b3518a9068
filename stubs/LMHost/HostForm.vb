' Stand-in for the host's editing window: the object's preview, its tab page, the host's option and
' position tabs, the property grid, the thumbnail, and Save, Export and Undo.
Imports LMWebCreatorKernelRes11

Public Class HostForm
    Inherits Form

    Public ReadOnly Page As HostPage
    Public ReadOnly Preview As New Panel With {.Location = New Point(8, 40), .BackColor = Color.White}
    Public ReadOnly Tabs As New TabControl With {.Location = New Point(516, 8), .Size = New Size(340, 600)}
    Public ReadOnly GalleryTab As New TabPage("Gallery")
    Public ReadOnly Options As New HostOptionsTab
    Public ReadOnly Position As New HostPositionTab
    Public ReadOnly Grid As New PropertyGrid With {.Location = New Point(864, 8), .Size = New Size(280, 600)}
    Public ReadOnly Thumbnail As New PictureBox With {.Location = New Point(8, 456), .Size = New Size(48, 48)}

    Public Sub New(ByVal hostPage As HostPage)
        Page = hostPage
        Text = "Page editor - " & Page.PageFile
        ClientSize = New Size(1152, 616)
        Preview.Size = New Size(Page.Wrapper.w + 1, Page.Wrapper.h + 1)
        AddHandler Preview.Paint, Sub(s, e) Page.Gallery.Draw(e.Graphics, 0, 0, Page.Wrapper.w, Page.Wrapper.h)
        Dim x As Integer = 8
        For Each name As String In {"Save", "Export", "Undo"}
            Dim but As New Button With {.Text = name, .Location = New Point(x, 8), .Name = "But" & name}
            AddHandler but.Click, AddressOf Command
            Controls.Add(but)
            x += 80
        Next
        Dim optionsPage As New TabPage("Options")
        Dim positionPage As New TabPage("Position")
        optionsPage.Controls.Add(Options)
        positionPage.Controls.Add(Position)
        Tabs.TabPages.AddRange({GalleryTab, optionsPage, positionPage})
        Controls.AddRange({Preview, Tabs, Grid, Thumbnail})
        AddHandler Page.Kernel.PropertyChanged, AddressOf Redraw
        AddHandler Page.Kernel.UndoDone, Sub(obj) ShowObject()
        ' A value set in the grid shows the object anew, as after an undo.
        AddHandler CType(Page.Gallery.GetPropertyClass(), ClassBasePropertiesObject).ValueSet, AddressOf ShowObject
        If Not Page.Open() Then MessageBox.Show("The page " & Page.PageFile & " could not be read.", Text)
        Dim bmp As New Bitmap(Thumbnail.Width, Thumbnail.Height)
        Using g As Graphics = Graphics.FromImage(bmp)
            Page.Gallery.DrawThumbnail(g, bmp.Width, bmp.Height)
        End Using
        Thumbnail.Image = bmp
        Page.Gallery.SetTabOptions(Options)
        Page.Gallery.SetTabPosition(Position)
        ShowObject()
    End Sub

    ''' <summary>Shows the object anew: its tab page, its properties and its preview.</summary>
    Public Sub ShowObject()
        GalleryTab.Controls.Clear()
        Page.Gallery.ShowTabElement(GalleryTab)
        Dim props As ClassBasePropertiesObject = Page.Gallery.GetPropertyClass()
        props.m_propertygrid = Grid
        Grid.SelectedObject = props
        Grid.Refresh()
        Preview.Invalidate()
    End Sub

    Private Sub Redraw(ByVal objectname As String)
        Preview.Invalidate()
        Grid.Refresh()
    End Sub

    Private Sub Command(ByVal sender As Object, ByVal e As EventArgs)
        Select Case CType(sender, Button).Text
            Case "Save"
                If Not Page.Save() Then MessageBox.Show("The page could not be saved.", Text)
            Case "Export"
                If Not Page.Export() Then MessageBox.Show("The page could not be exported.", Text)
            Case "Undo"
                Page.Kernel.UndoClick()
        End Select
    End Sub
End Class

''' <summary>The host's option tab: shows the object and preset it was given.</summary>
Public Class HostOptionsTab
    Inherits Label

    Public Sub New()
        Size = New Size(320, 200)
        Visible = False
    End Sub

    Public Sub Init(ByVal obj As LMHypKernelWrp11.CLMObject, ByVal preset As String)
        Text = "Object: " & obj.objectname & vbCrLf & "Preset: " & preset
    End Sub
End Class

''' <summary>The host's position tab: shows the object's box and which position settings it allows.</summary>
Public Class HostPositionTab
    Inherits Label

    Public Sub New()
        Size = New Size(320, 200)
        Visible = False
    End Sub

    Public Sub InitTP(ByVal obj As LMHypKernelWrp11.CLMObject, ByVal ParamArray allowed As Boolean())
        Text = "Object: " & obj.objectname & vbCrLf & "Size: " & obj.w & " x " & obj.h & vbCrLf & "Settings allowed: " & String.Join(" ", Array.ConvertAll(allowed, Function(b) If(b, "1", "0")))
    End Sub
End Class
