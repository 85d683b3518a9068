''' <summary>
''' Shows a gallery object's display options in a panel and writes the user's edits back to it with
''' undo support. The constructor gets the kernel from the wrapped object and splits the application
''' language into two parts. It then builds the controls and gives the kernel and gallery to the
''' image list. Init copies the gallery's values into the controls once, then sets the init flag.
''' Every handler waits for that flag and pushes an undo snapshot of the wrapped object before it
''' writes to the gallery. Reset switches to another gallery and object, clears the flag and runs
''' Init again so the controls are refilled.
''' </summary>
Public Class TabGalerie
    Dim OpenFile As New LMWebCreatorKernelRes11.ClassOpenFile
    Public m_gal As OBJGal
    Dim ResMan As New System.Resources.ResourceManager("DormeLin.strings", Me.GetType().Assembly)
    Public m_objwrp As LMHypKernelWrp11.CLMObject
    Public m_kernel As LMHypKernelWrp11.CLMKernel
    ''' <summary>
    ''' Every change handler checks this flag first, so while it is False, control changes are
    ''' neither written back nor recorded for undo.
    ''' </summary>
    Dim m_blnInitDone As Boolean = False	'This must be set to False before this UI is created
    Dim CanRegenerate As Boolean = True
    Public lang As String
    Public slang As String

	Public Sub New(ByVal objmanage As OBJGal, ByVal obj As LMHypKernelWrp11.CLMObject)
        m_gal = objmanage
        m_objwrp = obj
        Dim lanstring As String
        Dim tabSplit() As String
        m_objwrp.GetKernel(m_kernel)
        m_kernel.GetAppliactionLanguage(lanstring)
        ' The language is expected in a two-part hyphenated form, for example "fr-FR", which gives
        ' lang "fr" and slang "FR". A value with no hyphen gives a one-element array, so reading
        ' tabSplit(1) throws IndexOutOfRangeException.
        tabSplit = lanstring.Split("-"c)
        lang = tabSplit(0)
        slang = tabSplit(1)

        InitializeComponent()
        ' This runs after InitializeComponent because the controls it walks exist only once the
        ' designer code has created them.
        LMWebCreatorKernelRes11.VBHelpers.LMInitControls(Me.Controls)	'Inits all the LM UserControls in this UserControl
        ' The image list gets the kernel before the gallery; this is the same order Reset uses.
        UcImageList1.Init(m_kernel)
        UcImageList1.SetGal(m_gal)

    End Sub

    Private Sub FillGalerieTab()
        txtDelay.Text = m_gal.delay.ToString
        If m_gal.galStyle = OBJGal.GALLERY_STYLE.MOSAIC Then
            radMosaic.Checked = True
        Else
            radSlide.Checked = True
        End If
        CheckFrise.Checked = m_gal.ShowFriseThumbnail
        CheckDescription.Checked = m_gal.ShowDescription
        CheckAutoStart.Checked = m_gal.AutoStartSlideshow
        CheckMultipage.Checked = m_gal.ShowMultipage
        CheckNumbers.Checked = m_gal.ShowPageNumbers
        chkAllowPopup.Checked = m_gal.AllowPopup
        chkHalves.Checked = m_gal.UseHalves
        chkFullPage.Checked = m_gal.FullPage
        chkForceView.Checked = m_gal.ForceView
        chkLoop.Checked = m_gal.AllowLoop
        chkStretch.Checked = m_gal.AllowStretch
        ' CheckNumbers is only usable while multipage is on; CheckMultipage_CheckedChanged keeps
        ' the same rule when the user toggles it.
        CheckNumbers.Enabled = CheckMultipage.Checked
    End Sub

    Public Sub Init()
        ' Repeated calls do nothing, so values the user has already edited are not overwritten;
        ' Reset clears the flag when a full refill is needed.
        If m_blnInitDone Then
			Exit Sub
		End If
        m_objwrp.GetKernel(m_kernel)
        OpenFile.m_kernel = m_kernel

        ' Setting Checked here raises the CheckedChanged handlers, but the flag is still False, so
        ' none of them pushes undo or writes back.
        FillGalerieTab()

        ' The flag is set only after the fill, so only user changes from now on reach the gallery.
        m_blnInitDone = True
    End Sub

    Public Sub Reset(ByVal objmanage As OBJGal, ByVal obj As LMHypKernelWrp11.CLMObject)
        ' The flag is cleared before Init so that Init does not return early and the controls show
        ' the new gallery's values.
        m_blnInitDone = False
        m_gal = objmanage
        m_objwrp = obj
        UcImageList1.Init(m_kernel)
        UcImageList1.SetGal(m_gal)
        Init()
        
    End Sub

    ''' <summary>
    ''' The image list has changed the gallery's contents, so the kernel is told under the gallery's
    ''' own object name.
    ''' </summary>
    Private Sub UcImageList1_ContentsChanged() Handles UcImageList1.ContentsChanged
        m_kernel.ReflectPropertyChange(m_gal.ObjectName)
    End Sub
    ''' <summary>
    ''' The image list raises this before it changes the gallery, so the undo snapshot holds the
    ''' state from before the change.
    ''' </summary>
    Public Sub GalWillChange() Handles UcImageList1.GalWillChange
        m_kernel.PushUndoModifyObject(m_objwrp, False)
    End Sub
    Private Sub radMosaic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radMosaic.CheckedChanged
        ' CheckedChanged also fires when this button is unchecked by its sibling, so each radio
        ' handler acts only for the button that is now checked.
        If Not radMosaic.Checked Then Exit Sub
        If Not m_blnInitDone Then Exit Sub
        If (m_gal Is Nothing) Then Exit Sub
        ' The snapshot comes before the assignment, so undo brings back the previous style rather
        ' than the new one.
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_gal.galStyle = OBJGal.GALLERY_STYLE.MOSAIC
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub
    Private Sub radSlide_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radSlide.CheckedChanged
        If Not radSlide.Checked Then Exit Sub
        If Not m_blnInitDone Then Exit Sub
        If (m_gal Is Nothing) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_gal.galStyle = OBJGal.GALLERY_STYLE.SLIDE
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub
    Private Sub CheckFrise_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckFrise.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        If (m_gal Is Nothing) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_gal.ShowFriseThumbnail = CheckFrise.Checked
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub
    Private Sub CheckDescription_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckDescription.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        If (m_gal Is Nothing) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_gal.ShowDescription = CheckDescription.Checked
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub
    ''' <summary>
    ''' This handler and the popup, force view, full page, halves and loop handlers push undo and
    ''' store the value but do not call ReflectPropertyChange.
    ''' </summary>
    Private Sub CheckAutoStart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAutoStart.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        If (m_gal Is Nothing) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_gal.AutoStartSlideshow = CheckAutoStart.Checked
    End Sub
    Private Sub CheckMultipage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckMultipage.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        If (m_gal Is Nothing) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_gal.ShowMultipage = CheckMultipage.Checked
        ' Keeps the numbers option enabled in step with multipage, as FillGalerieTab does.
        CheckNumbers.Enabled = CheckMultipage.Checked
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub
    Private Sub CheckNumbers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckNumbers.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        If (m_gal Is Nothing) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_gal.ShowPageNumbers = CheckNumbers.Checked
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub
    Private Sub chkAllowPopup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllowPopup.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        If (m_gal Is Nothing) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_gal.AllowPopup = chkAllowPopup.Checked

    End Sub
    Private Sub chkForceView_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkForceView.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        If (m_gal Is Nothing) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_gal.ForceView = chkForceView.Checked
    End Sub
    Private Sub chkFullPage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFullPage.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        If (m_gal Is Nothing) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_gal.FullPage = chkFullPage.Checked
    End Sub
    Private Sub chkHalves_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHalves.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        If (m_gal Is Nothing) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_gal.UseHalves = chkHalves.Checked
    End Sub
    Private Sub chkLoop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLoop.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        If (m_gal Is Nothing) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_gal.AllowLoop = chkLoop.Checked
    End Sub
    ''' <summary>
    ''' Runs when the box loses focus or when Enter is pressed. Any integer is stored exactly as
    ''' typed, zero and negative values included; text that is not an integer, such as "abc", stores
    ''' 1000 but leaves the box showing "abc".
    ''' </summary>
    Private Sub txtDelay_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDelay.LostFocus
        If Not m_blnInitDone Then Exit Sub
        Dim iresult As Integer = 1000
        If Not Integer.TryParse(txtDelay.Text, iresult) Then iresult = 1000
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_gal.delay = iresult
    End Sub
    Private Sub txtDelay_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDelay.KeyUp
        If Not m_blnInitDone Then Exit Sub
        ' Pressing Enter commits through the same path as leaving the box, passing Nothing for
        ' both arguments because the handler does not use them.
        If e.KeyCode = Keys.Enter Then txtDelay_LostFocus(Nothing, Nothing)
        If e.KeyCode = Keys.Escape Then
            ' Escape throws away the typed text and shows the stored delay again, with the caret
            ' placed after the last digit.
            txtDelay.Text = m_gal.delay
            txtDelay.SelectionStart = txtDelay.Text.Length
        End If
    End Sub
    ''' <summary>
    ''' Stretch, unlike loop or popup, also reports the change to the kernel after storing it.
    ''' </summary>
    Private Sub chkStretch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStretch.CheckedChanged
        If Not m_blnInitDone Then Exit Sub
        If (m_gal Is Nothing) Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_gal.AllowStretch = chkStretch.Checked
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
    End Sub
End Class
