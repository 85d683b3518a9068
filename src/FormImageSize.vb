''' <summary>
''' Asked before pictures are added: keep them as they are, or fit them into a square of so many
''' pixels. Its layout comes from the designer file.
''' </summary>
Public Class FormImageSize

    Public m_kernel As LMHypKernelWrp11.CLMKernel

    Public Sub New(ByVal kernel As LMHypKernelWrp11.CLMKernel)
        InitializeComponent()
        m_kernel = kernel
    End Sub

    ''' <summary>0 keeps the original size; otherwise the side of the square, in pixels.</summary>
    Public Function GetImageSize() As Integer
        If rad640.Checked Then Return 640
        If rad800.Checked Then Return 800
        If rad1024.Checked Then Return 1024
        Return 0
    End Function
End Class
