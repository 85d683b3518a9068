' A user control that lists the images of an OBJGal and lets the user add, delete, reorder,
' describe and set an appearance effect for them. Row i of ListView1 always mirrors image i of the
' gal, so every handler changes the gal and the list at the same index. Init must run before
' SetGal, because the effect combo it fills is where GetEffectText finds the names shown in the
' third column. GalWillChange is raised before each change to the gal, and ContentsChanged only
' after adds, deletes and moves.
Imports LMHypKernelWrp11.CLMConst
Imports System.IO
Public Class UCImageList : Inherits System.Windows.Forms.UserControl
    Private gal As OBJGal
    Private m_kernel As LMHypKernelWrp11.CLMKernel
    ''' <summary>
    ''' Its kernel is filled lazily from the gal on the first add, so SetGal must have run before
    ''' the add button is used.
    ''' </summary>
    Private OpenFile As LMWebCreatorKernelRes11.ClassOpenFile = New LMWebCreatorKernelRes11.ClassOpenFile

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'Cette procédure est requise par le Concepteur Windows Form.
        InitializeComponent()
        ' Runs before any gal is set, so with an empty list it only disables the buttons and edit
        ' boxes.
        CheckControlContext()
        bx = New LMWebCreatorCommon.ButExtender(butFNSelUp)
        bx1 = New LMWebCreatorCommon.ButExtender(ButDelItemListbox)
        bx2 = New LMWebCreatorCommon.ButExtender(ButUp)

    End Sub
    ''' <summary>
    ''' Gives the localized word placed between the two counts in the progress dialog.
    ''' </summary>
    Dim ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("DormeLin.strings", Me.GetType().Assembly)

#End Region

    Dim bx As LMWebCreatorCommon.ButExtender
    Dim bx1 As LMWebCreatorCommon.ButExtender
    Dim bx2 As LMWebCreatorCommon.ButExtender

    ''' <summary>
    ''' The row last shown alone in the edit boxes. It is kept when the selection becomes empty or
    ''' multiple, so later description edits still go to that row.
    ''' </summary>
    Private m_li_currentimage As ListViewItem = Nothing

    ''' <summary>
    ''' ToString returns Text so the combo shows the effect name, while Value holds the kernel's
    ''' effect id that is stored in row Tags and in the gal.
    ''' </summary>
    Private Class Node
        Public Text As String
        Public Value As Integer
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Public Event GalWillChange()

    ' Add images
    Private Sub butFNSelUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butFNSelUp.Click
        Dim asFilesImg As String()
        Dim sFilename As String
        Dim i As Integer

        If OpenFile.m_kernel Is Nothing Then
            Dim kernel As LMHypKernelWrp11.CLMKernel
            gal.m_objectwrp.GetKernel(kernel)
            OpenFile.m_kernel = kernel
        End If

        asFilesImg = OpenFile.GetImageFiles(Me, "", True, False)
        If asFilesImg Is Nothing Then Exit Sub
        If asFilesImg.Length = 0 Then Exit Sub
        If asFilesImg(0) = "" Then Exit Sub
        ' Passes the size chosen here to AddImageFile for every file in this batch.
        Dim d As FormImageSize
        d = New FormImageSize(m_kernel)
        d.ShowDialog()
        d.Dispose()
        If d.DialogResult = DialogResult.Cancel Then Exit Sub

        ' Add Pbar

        Dim pb As FormPbar
        pb = New FormPbar
        pb.ProgressBar1.Minimum = 0
        pb.ProgressBar1.Maximum = asFilesImg.Length
        pb.ProgressBar1.Value = 0
        pb.Show()


        RaiseEvent GalWillChange()
        For Each sFilename In asFilesImg
            Dim f As FileInfo
            f = New FileInfo(sFilename)
            pb.lblFilename.Text = f.Name
            ' With Value 2 and Maximum 10, the label reads 3, the RES_OF string, then 10, so the
            ' count is one-based.
            pb.lblFileCount.Text = pb.ProgressBar1.Value + 1 & " " & ResMan.GetString("RES_OF") & " " & pb.ProgressBar1.Maximum
            pb.Refresh()

            ' The gal returns the name of the file it stored, which can differ from the source
            ' name, so the row shows that name.
            Dim sFileTmp As String = gal.AddImageFile(sFilename, d.GetImageSize())
            Dim f1 As FileInfo
            f1 = New FileInfo(sFileTmp)
            Dim li As ListViewItem

            li = ListView1.Items.Add(f1.Name)
            ' This is a placeholder row with effect 0 and empty columns, and it is replaced when
            ' the list is rebuilt below.
            li.Tag = 0
            li.SubItems.Add("")
            li.SubItems.Add("")

            Me.Parent.Refresh()
            ListView1.Refresh()
            pb.ProgressBar1.Value += 1
        Next

        pb.Close()
        pb.Dispose()

        ' End PB

        ListView1.Items.Clear()
        Dim iFileCount As Integer = gal.GetImageCount() - 1
        For i = 0 To iFileCount
            Dim sDescImg As String
            Dim iEffectImages As Integer
            gal.GetImageFileAt(i, sFilename, sDescImg, iEffectImages)
            Dim f As FileInfo
            f = New FileInfo(sFilename)
            Dim sFileNameOnly As String = f.Name
            Dim li As ListViewItem
            li = ListView1.Items.Add(sFileNameOnly)
            li.Tag = iEffectImages
            li.SubItems.Add(sDescImg)
            li.SubItems.Add(GetEffectText(iEffectImages))
        Next
        CheckControlContext()
        RaiseEvent ContentsChanged()
    End Sub

    Private Sub ButDelItemListbox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButDelItemListbox.Click

        Dim i As Integer
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        RaiseEvent GalWillChange()
        Dim index As Integer
        Dim item As ListViewItem
        ' Walks the selected indices from last to first, so each removal leaves the smaller
        ' indices still to be removed unchanged. For example, with rows 1 and 3 selected, row 3
        ' goes first and row 1 keeps its index in both the list and the gal.
        For i = ListView1.SelectedIndices.Count - 1 To 0 Step -1
            index = ListView1.SelectedIndices(i)
            ListView1.Items.RemoveAt(index)
            gal.RemoveImageFileAt(index)
        Next
        CheckControlContext()
        RaiseEvent ContentsChanged()
    End Sub

    Private Sub ButUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButUp.Click
        If ListView1.SelectedItems.Count <> 1 Then Exit Sub
        If ListView1.Items.Count < 2 Then Exit Sub
        Dim li As ListViewItem = ListView1.SelectedItems(0)
        Dim iOldIndex As Integer = li.Index
        Dim iNewIndex As Integer = li.Index - 1
        If iNewIndex < 0 Then Exit Sub
        RaiseEvent GalWillChange()
        ' The gal is moved first, then the same row is moved in the list. For example, index 2
        ' becomes 1 in both, which keeps the row and image order matched.
        gal.MoveUp(iOldIndex)
        li.Remove()
        ListView1.Items.Insert(iNewIndex, li)
        li.Focused = True
        CheckControlContext()
        RaiseEvent ContentsChanged()
    End Sub

    Private Sub ButDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButDown.Click
        If ListView1.SelectedItems.Count <> 1 Then Exit Sub
        If ListView1.Items.Count < 2 Then Exit Sub
        Dim li As ListViewItem = ListView1.SelectedItems(0)
        Dim iOldIndex As Integer = li.Index
        Dim iNewIndex As Integer = li.Index + 1
        If iNewIndex > ListView1.Items.Count - 1 Then Exit Sub
        RaiseEvent GalWillChange()
        gal.MoveDown(iOldIndex)
        li.Remove()
        ListView1.Items.Insert(iNewIndex, li)
        li.Focused = True
        CheckControlContext()
        RaiseEvent ContentsChanged()
    End Sub

    Public Sub CheckControlContext()
        ' Errors are skipped line by line, so a failing control update does not stop the rest of
        ' the button states from being set.
        On Error Resume Next

        ' bouton Delete
        If ListView1.SelectedItems.Count > 0 Then
            ButDelItemListbox.Enabled = True
        Else
            ButDelItemListbox.Enabled = False

        End If
        If ListView1.SelectedItems.Count = 0 Then
            ButUp.Enabled = False
            ButDown.Enabled = False
            ' boutons haut / bas. off

            TextDescription.Text = ""
            ' With nothing selected, the combo falls back to its first effect. The combo handler
            ' ignores this because it exits when no row is selected.
            If cboApparitionEffect.Items.Count > 0 Then
                cboApparitionEffect.SelectedIndex = 0
            End If
            TextDescription.Enabled = False
            cboApparitionEffect.Enabled = False
        ElseIf ListView1.SelectedItems.Count = 1 Then
            ' boutons haut / bas. on
            ButUp.Enabled = ListView1.SelectedItems(0).Index > 0
            ButDown.Enabled = ListView1.SelectedItems(0).Index < ListView1.Items.Count - 1
            TextDescription.Enabled = True
            cboApparitionEffect.Enabled = True
        Else
            ' boutons haut / bas. off
            ButUp.Enabled = False
            ButDown.Enabled = False
            TextDescription.Enabled = False
            ' With several rows selected, only the effect stays editable, and the combo handler
            ' applies it to every selected row.
            cboApparitionEffect.Enabled = True
        End If
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        CheckControlContext()
        ' Only a single row is shown in the boxes; with several rows the combo keeps its entry, so
        ' a selection alone writes no effect to them.
        If ListView1.SelectedItems.Count <> 1 Then Exit Sub
        m_li_currentimage = ListView1.SelectedItems(0)
        TextDescription.Text = m_li_currentimage.SubItems(1).Text
        ' Shows the row's effect name, then the loop selects the combo entry whose Value equals
        ' the row's Tag. Setting SelectedIndex also fires the combo handler, which writes that
        ' same effect back to the gal.
        cboApparitionEffect.Text = m_li_currentimage.SubItems(2).Text
        Dim n As Node
        For j As Integer = 0 To cboApparitionEffect.Items.Count - 1
            n = cboApparitionEffect.Items(j)
            If n.Value = m_li_currentimage.Tag Then
                cboApparitionEffect.SelectedIndex = j
            End If
        Next
    End Sub

    Public Sub Init(ByVal kern As LMHypKernelWrp11.CLMKernel)
        Dim i As Integer
        m_kernel = kern
        Dim anEffectApp As Integer()
        Dim asEffectApp As String()
        m_kernel.GetListEffectApp(anEffectApp, asEffectApp)
        cboApparitionEffect.Items.Clear()
        For i = 0 To UBound(anEffectApp)
            ' Effect ids 1 to 15, 23, 28 and 29 are not offered. Because GetEffectText only
            ' searches the combo, an image holding one of these ids shows no effect text.
            If ((anEffectApp(i) >= 1 And anEffectApp(i) <= 15) Or anEffectApp(i) = 23 Or anEffectApp(i) = 28 Or anEffectApp(i) = 29) Then Continue For
            Dim node As Node = New Node
            node.Text = asEffectApp(i)
            node.Value = anEffectApp(i)
            cboApparitionEffect.Items.Add(node)
        Next
    End Sub

    ''' <summary>
    ''' Does a linear search of the combo entries and returns the first matching name, or Nothing
    ''' when no entry has that id.
    ''' </summary>
    Private Function GetEffectText(ByVal id As Integer) As String
        Dim effectText As String
        Dim i As Integer
        Dim count As Integer = cboApparitionEffect.Items.Count
        For i = 0 To count - 1
            Dim node As Node = cboApparitionEffect.Items(i)
            If node.Value = id Then
                effectText = node.Text
                Exit For
            End If
        Next
        GetEffectText = effectText
    End Function

    ''' <summary>
    ''' Replaces the displayed gal and refills one row per image. Unlike the add, delete and move
    ''' handlers, it raises neither event.
    ''' </summary>
    Public Sub SetGal(ByVal g As OBJGal)
        gal = g
        ListView1.Items.Clear()
        Dim i As Integer
        Dim iFileCount As Integer = gal.GetImageCount() - 1
        Dim sFilename As String
        Dim sDescImg As String
        Dim iEffectImages As Integer
        For i = 0 To iFileCount
            gal.GetImageFileAt(i, sFilename, sDescImg, iEffectImages)
            Dim f As FileInfo
            f = New FileInfo(sFilename)
            Dim sFileNameOnly As String = f.Name
            Dim li As ListViewItem
            li = ListView1.Items.Add(sFileNameOnly)
            li.Tag = iEffectImages
            li.SubItems.Add(sDescImg)
            li.SubItems.Add(GetEffectText(iEffectImages))
        Next
        CheckControlContext()
    End Sub

    Private Sub cboApparitionEffect_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboApparitionEffect.SelectedIndexChanged
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        RaiseEvent GalWillChange()
        Dim i As Integer
        Dim node As Node
        node = cboApparitionEffect.SelectedItem

        ' Each selected row gets the chosen effect, and its own description is written back with
        ' it so the gal spec stays complete.
        For i = 0 To ListView1.SelectedItems.Count - 1
            Dim li As ListViewItem = ListView1.SelectedItems(i)
            li.Tag = node.Value
            li.SubItems(2).Text = node.Text
            gal.SetImageSpecAt(li.Index, li.SubItems(1).Text, node.Value)
        Next
    End Sub

    Private Sub TextDescription_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextDescription.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' Enter commits the text through the same path as leaving the box.
            TextDescription_LostFocus(Nothing, Nothing)
        End If
        If e.KeyCode = Keys.Escape Then
            If m_li_currentimage IsNot Nothing Then
                ' Escape restores the stored description and puts the caret at the end of the
                ' text.
                TextDescription.Text = m_li_currentimage.SubItems(1).Text
            End If
            TextDescription.SelectionStart = TextDescription.Text.Length
        End If
    End Sub

    Private Sub TextDescription_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextDescription.LostFocus
        Try
            ' If no row was ever shown, m_li_currentimage is Nothing, and the empty Catch ends the
            ' handler without changes. An unchanged text raises no event.
            If m_li_currentimage.SubItems(1).Text = TextDescription.Text Then Exit Sub
            RaiseEvent GalWillChange()
            m_li_currentimage.SubItems(1).Text = TextDescription.Text
            ' The gal spec needs both values, so the current combo effect is saved together with
            ' the new description.
            Dim n As Node = cboApparitionEffect.SelectedItem
            m_li_currentimage.Tag = n.Value
            m_li_currentimage.SubItems(2).Text = n.Text
            gal.SetImageSpecAt(m_li_currentimage.Index, m_li_currentimage.SubItems(1).Text, n.Value)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Raised after the list and the gal have both been updated by an add, delete or move.
    ''' </summary>
    Public Event ContentsChanged()
End Class
