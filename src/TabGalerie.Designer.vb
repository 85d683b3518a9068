<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TabGalerie
    Inherits System.Windows.Forms.UserControl

    'UserControl1 remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabAdvance As System.Windows.Forms.TabPage
    Friend WithEvents CheckAutoStart As System.Windows.Forms.CheckBox
    Friend WithEvents CheckDescription As System.Windows.Forms.CheckBox
    Friend WithEvents CheckFrise As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine4 As LMUtilRes11.LMShadowLine
    Friend WithEvents CheckMultipage As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine5 As LMUtilRes11.LMShadowLine
    Friend WithEvents CheckNumbers As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllowPopup As System.Windows.Forms.CheckBox
    Friend WithEvents chkHalves As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine3 As LMUtilRes11.LMShadowLine
    Friend WithEvents chkFullPage As System.Windows.Forms.CheckBox
    Friend WithEvents chkForceView As System.Windows.Forms.CheckBox
    Friend WithEvents chkLoop As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabGallery As System.Windows.Forms.TabPage
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UcImageList1 As DormeLin.UCImageList
    Friend WithEvents LmShadowLine1 As LMUtilRes11.LMShadowLine
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine2 As LMUtilRes11.LMShadowLine
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents radMosaic As System.Windows.Forms.RadioButton
    Friend WithEvents radSlide As System.Windows.Forms.RadioButton
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TabGalerie))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabGallery = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.radMosaic = New System.Windows.Forms.RadioButton()
        Me.radSlide = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LmShadowLine1 = New LMUtilRes11.LMShadowLine()
        Me.UcImageList1 = New DormeLin.UCImageList()
        Me.LmShadowLine2 = New LMUtilRes11.LMShadowLine()
        Me.TabAdvance = New System.Windows.Forms.TabPage()
        Me.chkStretch = New System.Windows.Forms.CheckBox()
        Me.txtDelay = New System.Windows.Forms.TextBox()
        Me.chkForceView = New System.Windows.Forms.CheckBox()
        Me.chkLoop = New System.Windows.Forms.CheckBox()
        Me.chkAllowPopup = New System.Windows.Forms.CheckBox()
        Me.chkHalves = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LmShadowLine3 = New LMUtilRes11.LMShadowLine()
        Me.chkFullPage = New System.Windows.Forms.CheckBox()
        Me.CheckNumbers = New System.Windows.Forms.CheckBox()
        Me.CheckMultipage = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.LmShadowLine5 = New LMUtilRes11.LMShadowLine()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LmShadowLine4 = New LMUtilRes11.LMShadowLine()
        Me.CheckAutoStart = New System.Windows.Forms.CheckBox()
        Me.CheckDescription = New System.Windows.Forms.CheckBox()
        Me.CheckFrise = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabGallery.SuspendLayout()
        Me.TabAdvance.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.AccessibleDescription = Nothing
        Me.TabControl1.AccessibleName = Nothing
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.BackgroundImage = Nothing
        Me.TabControl1.Controls.Add(Me.TabGallery)
        Me.TabControl1.Controls.Add(Me.TabAdvance)
        Me.TabControl1.Font = Nothing
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.ToolTip1.SetToolTip(Me.TabControl1, resources.GetString("TabControl1.ToolTip"))
        '
        'TabGallery
        '
        Me.TabGallery.AccessibleDescription = Nothing
        Me.TabGallery.AccessibleName = Nothing
        resources.ApplyResources(Me.TabGallery, "TabGallery")
        Me.TabGallery.BackgroundImage = Nothing
        Me.TabGallery.Controls.Add(Me.Label1)
        Me.TabGallery.Controls.Add(Me.radMosaic)
        Me.TabGallery.Controls.Add(Me.radSlide)
        Me.TabGallery.Controls.Add(Me.Label3)
        Me.TabGallery.Controls.Add(Me.Label2)
        Me.TabGallery.Controls.Add(Me.LmShadowLine1)
        Me.TabGallery.Controls.Add(Me.UcImageList1)
        Me.TabGallery.Controls.Add(Me.LmShadowLine2)
        Me.TabGallery.Font = Nothing
        Me.TabGallery.Name = "TabGallery"
        Me.ToolTip1.SetToolTip(Me.TabGallery, resources.GetString("TabGallery.ToolTip"))
        Me.TabGallery.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'radMosaic
        '
        Me.radMosaic.AccessibleDescription = Nothing
        Me.radMosaic.AccessibleName = Nothing
        resources.ApplyResources(Me.radMosaic, "radMosaic")
        Me.radMosaic.BackgroundImage = Nothing
        Me.radMosaic.Checked = True
        Me.radMosaic.Font = Nothing
        Me.radMosaic.Name = "radMosaic"
        Me.radMosaic.TabStop = True
        Me.ToolTip1.SetToolTip(Me.radMosaic, resources.GetString("radMosaic.ToolTip"))
        '
        'radSlide
        '
        Me.radSlide.AccessibleDescription = Nothing
        Me.radSlide.AccessibleName = Nothing
        resources.ApplyResources(Me.radSlide, "radSlide")
        Me.radSlide.BackgroundImage = Nothing
        Me.radSlide.Font = Nothing
        Me.radSlide.Name = "radSlide"
        Me.ToolTip1.SetToolTip(Me.radSlide, resources.GetString("radSlide.ToolTip"))
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Font = Nothing
        Me.Label3.Name = "Label3"
        Me.ToolTip1.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'LmShadowLine1
        '
        Me.LmShadowLine1.AccessibleDescription = Nothing
        Me.LmShadowLine1.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine1, "LmShadowLine1")
        Me.LmShadowLine1.BackgroundImage = Nothing
        Me.LmShadowLine1.Font = Nothing
        Me.LmShadowLine1.Name = "LmShadowLine1"
        Me.ToolTip1.SetToolTip(Me.LmShadowLine1, resources.GetString("LmShadowLine1.ToolTip"))
        '
        'UcImageList1
        '
        Me.UcImageList1.AccessibleDescription = Nothing
        Me.UcImageList1.AccessibleName = Nothing
        resources.ApplyResources(Me.UcImageList1, "UcImageList1")
        Me.UcImageList1.BackgroundImage = Nothing
        Me.UcImageList1.Font = Nothing
        Me.UcImageList1.Name = "UcImageList1"
        Me.ToolTip1.SetToolTip(Me.UcImageList1, resources.GetString("UcImageList1.ToolTip"))
        '
        'LmShadowLine2
        '
        Me.LmShadowLine2.AccessibleDescription = Nothing
        Me.LmShadowLine2.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine2, "LmShadowLine2")
        Me.LmShadowLine2.BackgroundImage = Nothing
        Me.LmShadowLine2.Font = Nothing
        Me.LmShadowLine2.Name = "LmShadowLine2"
        Me.ToolTip1.SetToolTip(Me.LmShadowLine2, resources.GetString("LmShadowLine2.ToolTip"))
        '
        'TabAdvance
        '
        Me.TabAdvance.AccessibleDescription = Nothing
        Me.TabAdvance.AccessibleName = Nothing
        resources.ApplyResources(Me.TabAdvance, "TabAdvance")
        Me.TabAdvance.BackgroundImage = Nothing
        Me.TabAdvance.Controls.Add(Me.chkStretch)
        Me.TabAdvance.Controls.Add(Me.txtDelay)
        Me.TabAdvance.Controls.Add(Me.chkForceView)
        Me.TabAdvance.Controls.Add(Me.chkLoop)
        Me.TabAdvance.Controls.Add(Me.chkAllowPopup)
        Me.TabAdvance.Controls.Add(Me.chkHalves)
        Me.TabAdvance.Controls.Add(Me.Label6)
        Me.TabAdvance.Controls.Add(Me.LmShadowLine3)
        Me.TabAdvance.Controls.Add(Me.chkFullPage)
        Me.TabAdvance.Controls.Add(Me.CheckNumbers)
        Me.TabAdvance.Controls.Add(Me.CheckMultipage)
        Me.TabAdvance.Controls.Add(Me.Label8)
        Me.TabAdvance.Controls.Add(Me.LmShadowLine5)
        Me.TabAdvance.Controls.Add(Me.Label7)
        Me.TabAdvance.Controls.Add(Me.LmShadowLine4)
        Me.TabAdvance.Controls.Add(Me.CheckAutoStart)
        Me.TabAdvance.Controls.Add(Me.CheckDescription)
        Me.TabAdvance.Controls.Add(Me.CheckFrise)
        Me.TabAdvance.Controls.Add(Me.Label5)
        Me.TabAdvance.Controls.Add(Me.Label4)
        Me.TabAdvance.Font = Nothing
        Me.TabAdvance.Name = "TabAdvance"
        Me.ToolTip1.SetToolTip(Me.TabAdvance, resources.GetString("TabAdvance.ToolTip"))
        Me.TabAdvance.UseVisualStyleBackColor = True
        '
        'chkStretch
        '
        Me.chkStretch.AccessibleDescription = Nothing
        Me.chkStretch.AccessibleName = Nothing
        resources.ApplyResources(Me.chkStretch, "chkStretch")
        Me.chkStretch.BackgroundImage = Nothing
        Me.chkStretch.Font = Nothing
        Me.chkStretch.Name = "chkStretch"
        Me.ToolTip1.SetToolTip(Me.chkStretch, resources.GetString("chkStretch.ToolTip"))
        Me.chkStretch.UseVisualStyleBackColor = True
        '
        'txtDelay
        '
        Me.txtDelay.AccessibleDescription = Nothing
        Me.txtDelay.AccessibleName = Nothing
        resources.ApplyResources(Me.txtDelay, "txtDelay")
        Me.txtDelay.BackgroundImage = Nothing
        Me.txtDelay.Font = Nothing
        Me.txtDelay.Name = "txtDelay"
        Me.ToolTip1.SetToolTip(Me.txtDelay, resources.GetString("txtDelay.ToolTip"))
        '
        'chkForceView
        '
        Me.chkForceView.AccessibleDescription = Nothing
        Me.chkForceView.AccessibleName = Nothing
        resources.ApplyResources(Me.chkForceView, "chkForceView")
        Me.chkForceView.BackgroundImage = Nothing
        Me.chkForceView.Font = Nothing
        Me.chkForceView.Name = "chkForceView"
        Me.ToolTip1.SetToolTip(Me.chkForceView, resources.GetString("chkForceView.ToolTip"))
        Me.chkForceView.UseVisualStyleBackColor = True
        '
        'chkLoop
        '
        Me.chkLoop.AccessibleDescription = Nothing
        Me.chkLoop.AccessibleName = Nothing
        resources.ApplyResources(Me.chkLoop, "chkLoop")
        Me.chkLoop.BackgroundImage = Nothing
        Me.chkLoop.Font = Nothing
        Me.chkLoop.Name = "chkLoop"
        Me.ToolTip1.SetToolTip(Me.chkLoop, resources.GetString("chkLoop.ToolTip"))
        Me.chkLoop.UseVisualStyleBackColor = True
        '
        'chkAllowPopup
        '
        Me.chkAllowPopup.AccessibleDescription = Nothing
        Me.chkAllowPopup.AccessibleName = Nothing
        resources.ApplyResources(Me.chkAllowPopup, "chkAllowPopup")
        Me.chkAllowPopup.BackgroundImage = Nothing
        Me.chkAllowPopup.Font = Nothing
        Me.chkAllowPopup.Name = "chkAllowPopup"
        Me.ToolTip1.SetToolTip(Me.chkAllowPopup, resources.GetString("chkAllowPopup.ToolTip"))
        Me.chkAllowPopup.UseVisualStyleBackColor = True
        '
        'chkHalves
        '
        Me.chkHalves.AccessibleDescription = Nothing
        Me.chkHalves.AccessibleName = Nothing
        resources.ApplyResources(Me.chkHalves, "chkHalves")
        Me.chkHalves.BackgroundImage = Nothing
        Me.chkHalves.Font = Nothing
        Me.chkHalves.Name = "chkHalves"
        Me.ToolTip1.SetToolTip(Me.chkHalves, resources.GetString("chkHalves.ToolTip"))
        Me.chkHalves.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        Me.ToolTip1.SetToolTip(Me.Label6, resources.GetString("Label6.ToolTip"))
        '
        'LmShadowLine3
        '
        Me.LmShadowLine3.AccessibleDescription = Nothing
        Me.LmShadowLine3.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine3, "LmShadowLine3")
        Me.LmShadowLine3.BackgroundImage = Nothing
        Me.LmShadowLine3.Font = Nothing
        Me.LmShadowLine3.Name = "LmShadowLine3"
        Me.ToolTip1.SetToolTip(Me.LmShadowLine3, resources.GetString("LmShadowLine3.ToolTip"))
        '
        'chkFullPage
        '
        Me.chkFullPage.AccessibleDescription = Nothing
        Me.chkFullPage.AccessibleName = Nothing
        resources.ApplyResources(Me.chkFullPage, "chkFullPage")
        Me.chkFullPage.BackgroundImage = Nothing
        Me.chkFullPage.Font = Nothing
        Me.chkFullPage.Name = "chkFullPage"
        Me.ToolTip1.SetToolTip(Me.chkFullPage, resources.GetString("chkFullPage.ToolTip"))
        Me.chkFullPage.UseVisualStyleBackColor = True
        '
        'CheckNumbers
        '
        Me.CheckNumbers.AccessibleDescription = Nothing
        Me.CheckNumbers.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckNumbers, "CheckNumbers")
        Me.CheckNumbers.BackgroundImage = Nothing
        Me.CheckNumbers.Font = Nothing
        Me.CheckNumbers.Name = "CheckNumbers"
        Me.ToolTip1.SetToolTip(Me.CheckNumbers, resources.GetString("CheckNumbers.ToolTip"))
        Me.CheckNumbers.UseVisualStyleBackColor = True
        '
        'CheckMultipage
        '
        Me.CheckMultipage.AccessibleDescription = Nothing
        Me.CheckMultipage.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckMultipage, "CheckMultipage")
        Me.CheckMultipage.BackgroundImage = Nothing
        Me.CheckMultipage.Font = Nothing
        Me.CheckMultipage.Name = "CheckMultipage"
        Me.ToolTip1.SetToolTip(Me.CheckMultipage, resources.GetString("CheckMultipage.ToolTip"))
        Me.CheckMultipage.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AccessibleDescription = Nothing
        Me.Label8.AccessibleName = Nothing
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        Me.ToolTip1.SetToolTip(Me.Label8, resources.GetString("Label8.ToolTip"))
        '
        'LmShadowLine5
        '
        Me.LmShadowLine5.AccessibleDescription = Nothing
        Me.LmShadowLine5.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine5, "LmShadowLine5")
        Me.LmShadowLine5.BackgroundImage = Nothing
        Me.LmShadowLine5.Font = Nothing
        Me.LmShadowLine5.Name = "LmShadowLine5"
        Me.ToolTip1.SetToolTip(Me.LmShadowLine5, resources.GetString("LmShadowLine5.ToolTip"))
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = Nothing
        Me.Label7.AccessibleName = Nothing
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        Me.ToolTip1.SetToolTip(Me.Label7, resources.GetString("Label7.ToolTip"))
        '
        'LmShadowLine4
        '
        Me.LmShadowLine4.AccessibleDescription = Nothing
        Me.LmShadowLine4.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine4, "LmShadowLine4")
        Me.LmShadowLine4.BackgroundImage = Nothing
        Me.LmShadowLine4.Font = Nothing
        Me.LmShadowLine4.Name = "LmShadowLine4"
        Me.ToolTip1.SetToolTip(Me.LmShadowLine4, resources.GetString("LmShadowLine4.ToolTip"))
        '
        'CheckAutoStart
        '
        Me.CheckAutoStart.AccessibleDescription = Nothing
        Me.CheckAutoStart.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckAutoStart, "CheckAutoStart")
        Me.CheckAutoStart.BackgroundImage = Nothing
        Me.CheckAutoStart.Font = Nothing
        Me.CheckAutoStart.Name = "CheckAutoStart"
        Me.ToolTip1.SetToolTip(Me.CheckAutoStart, resources.GetString("CheckAutoStart.ToolTip"))
        Me.CheckAutoStart.UseVisualStyleBackColor = True
        '
        'CheckDescription
        '
        Me.CheckDescription.AccessibleDescription = Nothing
        Me.CheckDescription.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckDescription, "CheckDescription")
        Me.CheckDescription.BackgroundImage = Nothing
        Me.CheckDescription.Font = Nothing
        Me.CheckDescription.Name = "CheckDescription"
        Me.ToolTip1.SetToolTip(Me.CheckDescription, resources.GetString("CheckDescription.ToolTip"))
        Me.CheckDescription.UseVisualStyleBackColor = True
        '
        'CheckFrise
        '
        Me.CheckFrise.AccessibleDescription = Nothing
        Me.CheckFrise.AccessibleName = Nothing
        resources.ApplyResources(Me.CheckFrise, "CheckFrise")
        Me.CheckFrise.BackgroundImage = Nothing
        Me.CheckFrise.Font = Nothing
        Me.CheckFrise.Name = "CheckFrise"
        Me.ToolTip1.SetToolTip(Me.CheckFrise, resources.GetString("CheckFrise.ToolTip"))
        Me.CheckFrise.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = Nothing
        Me.Label5.AccessibleName = Nothing
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Font = Nothing
        Me.Label5.Name = "Label5"
        Me.ToolTip1.SetToolTip(Me.Label5, resources.GetString("Label5.ToolTip"))
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Font = Nothing
        Me.Label4.Name = "Label4"
        Me.ToolTip1.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'TabGalerie
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "TabGalerie"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.TabControl1.ResumeLayout(False)
        Me.TabGallery.ResumeLayout(False)
        Me.TabGallery.PerformLayout()
        Me.TabAdvance.ResumeLayout(False)
        Me.TabAdvance.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkStretch As System.Windows.Forms.CheckBox
    Friend WithEvents txtDelay As System.Windows.Forms.TextBox
End Class
