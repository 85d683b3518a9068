Imports LMWebCreatorCommon
Imports LMUtilRes11.CResStrings
Imports LMWebCreatorKernelRes11


''' <summary>
''' Wraps a base property descriptor for a CLMObject and keeps that object and its kernel alongside
''' it.
''' </summary>
Public Class ObjectPropertyDescriptor
    Inherits LMWebCreatorKernelRes11.GlobalizedBaseObjectPropertyDescriptor

    Public Sub New(ByRef basePropertyDescriptor As System.ComponentModel.PropertyDescriptor, _
                   ByVal _object As LMHypKernelWrp11.CLMObject)
        MyBase.New(basePropertyDescriptor, _object)
        m_object = _object
        ' Runs after m_object is assigned, because the kernel is fetched through the stored object
        ' and written into m_kernel.
        m_object.GetKernel(m_kernel)
    End Sub

   
    Public Overrides ReadOnly Property IsReadOnly() As Boolean
        Get
            ' The base value is read once, before the Select, so any Case branch can return it or
            ' adjust it.
            Dim readonlyProp As Boolean = MyBase.IsReadOnly
            ' With only Case Else, every property keeps the read-only state the base descriptor
            ' reports.
            Select Case m_BasePropertyDescriptor.Name
                Case Else
                    Return readonlyProp
            End Select

        End Get
    End Property
End Class
