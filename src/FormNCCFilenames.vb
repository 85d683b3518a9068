''' <summary>
''' A drop-down form hosted by the property-grid editor service. Its OK and Cancel buttons close the
''' drop-down and set DialogResult, which the calling editor checks to keep or undo the changes.
''' m_service must be assigned before either button is clicked.
''' </summary>
Public Class FormNCCFilenames

    Public m_kernel As LMHypKernelWrp11.CLMKernel
    Public m_service As System.Windows.Forms.Design.IWindowsFormsEditorService
    Private m_activated As Boolean = False

    Private Sub ButOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButOk.Click
        m_service.CloseDropDown()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub ButCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButCancel.Click
        m_service.CloseDropDown()

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
    Private Sub FormNCCFilenames_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' The flag lets the body run only on the first activation.
        If m_activated = True Then
            Exit Sub
        End If

        m_activated = True


    End Sub
End Class
