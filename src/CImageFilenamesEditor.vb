''' <summary>
''' A property-grid editor that shows a filename-list dialog as a drop-down, but offers no editing
''' when several objects are selected. EditValue takes the kernel and gallery from the edited object
''' and hands them to the dialog's image list. It places the dialog next to the grid and records an
''' undo snapshot before showing it. Unless the dialog ends with OK, it calls undo, discarding
''' whatever the dialog changed.
''' </summary>
Public Class CImageFilenamesEditor
    Inherits System.Drawing.Design.UITypeEditor

    Public Overloads Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        ' With multi-selection the grid passes an Array as the instance, which EditValue's cast
        ' could not handle.
        If TypeOf context.Instance Is Array Then
            Return System.Drawing.Design.UITypeEditorEditStyle.None
        Else

            Return System.Drawing.Design.UITypeEditorEditStyle.DropDown

        End If
    End Function

    Public Overloads Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
        Dim edSvc As System.Windows.Forms.Design.IWindowsFormsEditorService = provider.GetService(GetType(System.Windows.Forms.Design.IWindowsFormsEditorService))

        Dim obj As DormeLin.GaleriePropertyClass = context.Instance

        Dim dlgFData As New DormeLin.FormNCCFilenames
        dlgFData.m_service = edSvc
        dlgFData.m_kernel = obj.m_kernel

        dlgFData.UcImageList1.Init(obj.m_kernel)
        dlgFData.UcImageList1.SetGal(obj.m_gal)

        Dim posInPG As New LMWebCreatorKernelRes11.PositionDlgInPropertygrid
        posInPG.Position(obj.m_propertygrid, dlgFData)

        ' The snapshot is taken before the dialog opens so that UndoClick below restores the
        ' object's state from before editing.
        obj.m_kernel.PushUndoModifyObject(obj.m_object, True)

        edSvc.ShowDialog(dlgFData)

        ' Cancelling, or closing the drop-down any other way, leaves a result other than OK, so
        ' the snapshot is applied.
        If dlgFData.DialogResult <> Windows.Forms.DialogResult.OK Then
            obj.m_kernel.UndoClick()
        End If
        dlgFData.Dispose()

        Return ""

    End Function

End Class
