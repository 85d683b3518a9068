Imports System.Drawing.Imaging
Imports System.Reflection
Imports KernelManageObject

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>A fresh site folder with pictures, the host's page and window on it, and answers to dialogs.</summary>
Public Module TestSite
    Public Function NewSite() As String
        Dim site As String = Path.Combine(Path.GetTempPath(), "dormelin-" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(site)
        Return site
    End Function

    ''' <summary>A picture of one colour, saved through a stream in the format its extension names.</summary>
    Public Function MakePicture(ByVal folder As String, ByVal name As String, ByVal w As Integer, ByVal h As Integer, ByVal colour As Color) As String
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, name)
        Using bmp As New Bitmap(w, h), g As Graphics = Graphics.FromImage(bmp), fs As New FileStream(file, FileMode.Create)
            g.Clear(colour)
            bmp.Save(fs, If(name.EndsWith(".png"), ImageFormat.Png, ImageFormat.Jpeg))
        End Using
        Return file
    End Function

    Public Function PictureSize(ByVal file As String) As Size
        Using fs As New FileStream(file, FileMode.Open), img As Image = Image.FromStream(fs)
            Return img.Size
        End Using
    End Function

    Public Function Gal(ByVal page As HostPage) As DormeLin.OBJGal
        Return page.Gallery
    End Function

    ''' <summary>The page file of a site with the given lines; empty for a new page.</summary>
    Public Function OpenPage(ByVal site As String, ByVal ParamArray lines As String()) As HostPage
        If lines.Length > 0 Then File.WriteAllLines(site & "page.txt", lines)
        Dim page As New HostPage(site & "page.txt")
        Assert.True(page.Open())
        Return page
    End Function

    ''' <summary>A page with pictures added the way the tab adds them, at their original size.</summary>
    Public Function PageWithPictures(ByVal ParamArray colours As Color()) As HostPage
        Dim page As HostPage = OpenPage(NewSite())
        For i As Integer = 0 To colours.Length - 1
            Gal(page).AddImageFile(MakePicture(page.Kernel.WebPath & "in", "p" & i & ".png", 200, 150, colours(i)), 0)
        Next
        Return page
    End Function

    ''' <summary>The host's window, shown, with the plug-in's shared tab page made anew.</summary>
    Public Function OpenWindow(ByVal page As HostPage) As HostForm
        CLMManageObject.m_tabelems.Clear()
        Dim form As New HostForm(page)
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Public Function Tab(ByVal form As HostForm) As DormeLin.TabGalerie
        Return form.GalleryTab.Controls(0)
    End Function

    ''' <summary>Calls a control's protected On... method, as the window would for user input.</summary>
    Public Sub Raise(ByVal target As Control, ByVal method As String, ByVal args As EventArgs)
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {args})
    End Sub

    ''' <summary>
    ''' Runs the action while a timer answers the dialogs it opens, in order: each answer gets every
    ''' open form until it takes one.
    ''' </summary>
    Public Sub WithDialogs(ByVal action As Action, ByVal ParamArray answers As Func(Of Form, Boolean)())
        Dim pending As New Queue(Of Func(Of Form, Boolean))(answers)
        Using timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub()
                                       If pending.Count = 0 Then Exit Sub
                                       For Each f As Form In Application.OpenForms
                                           If f.Visible AndAlso pending.Peek()(f) Then
                                               pending.Dequeue()
                                               Exit For
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
        Assert.Empty(pending)
    End Sub

    ''' <summary>Picks the files in the open-file dialog, as typed into its file-name box.</summary>
    Public Function ChooseFiles(ByVal ParamArray files As String()) As Func(Of Form, Boolean)
        Return Function(f)
                   Dim dialog As Object = FieldOf(f, "owner")
                   If Not TypeOf dialog Is FileDialog Then Return False
                   CType(FieldOf(dialog, "fileNameComboBox"), ComboBox).Text = """" & String.Join(""" """, files) & """"
                   CType(FieldOf(dialog, "openSaveButton"), Button).PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>Answers the size dialog: 0 is the original size; Nothing cancels.</summary>
    Public Function ChooseSize(ByVal size As Integer?) As Func(Of Form, Boolean)
        Return Function(f)
                   Dim d As DormeLin.FormImageSize = TryCast(f, DormeLin.FormImageSize)
                   If d Is Nothing Then Return False
                   If Not size.HasValue Then
                       d.ButCancel.PerformClick()
                   Else
                       If size = 800 Then d.rad800.Checked = True
                       d.ButOk.PerformClick()
                   End If
                   Return True
               End Function
    End Function

    Private Function FieldOf(ByVal target As Object, ByVal name As String) As Object
        Dim t As Type = target.GetType()
        While t IsNot Nothing
            Dim fi As FieldInfo = t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance)
            If fi IsNot Nothing Then Return fi.GetValue(target)
            t = t.BaseType
        End While
        Return Nothing
    End Function
End Module
