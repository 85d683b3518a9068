' Stand-in for the host program (the web-page editor): loads the DormeLin plug-in and does the
' host's part on one page that holds one gallery.
Imports System.Reflection
Imports KernelManageObject
Imports LMHypKernelWrp11

Public Module HostProgram
    Public Sub Main(ByVal args As String())
        Application.EnableVisualStyles()
        Application.Run(New HostForm(New HostPage(If(args.Length > 0, args(0), "page.txt"))))
    End Sub
End Module

''' <summary>
''' The page: its file, the kernel, and the plug-in object, created from the assembly named by its
''' dllname in the host's own folder.
''' </summary>
Public Class HostPage
    Public Const PAGE_VERSION As String = "8.1.0.0"
    Public ReadOnly PageFile As String
    Public ReadOnly Kernel As New CLMKernel
    Public ReadOnly Wrapper As New CLMObject
    Public ReadOnly Gallery As CLMManageObject

    Public Sub New(ByVal file As String)
        PageFile = Path.GetFullPath(file)
        Kernel.WebPath = Path.GetDirectoryName(PageFile) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(Kernel.WebPath)
        Wrapper.objectname = "Gal1"
        Wrapper.dllname = "DormeLin"
        Wrapper.m_kernel = Kernel
        Dim folder As String = Path.GetDirectoryName(GetType(HostPage).Assembly.Location)
        Dim plugin As Assembly = Assembly.LoadFrom(Path.Combine(folder, Wrapper.dllname & ".dll"))
        For Each t As Type In plugin.GetExportedTypes()
            If t.IsSubclassOf(GetType(CLMManageObject)) Then Gallery = Activator.CreateInstance(t)
        Next
        Wrapper.m_manageobject = Gallery
        Gallery.GetDefaultWH(Wrapper.w, Wrapper.h)
        Gallery.Init(Wrapper)
    End Sub

    ''' <summary>Reads the page file where there is one; False when it can't be read.</summary>
    Public Function Open() As Boolean
        If Not File.Exists(PageFile) Then Return True
        Dim fio As KernFileIO.KernFileIO = KernFileIO.KernFileIO.OpenRead(PageFile)
        Try
            Dim line As String = ""
            fio.LoadStringW(line)
            Kernel.CurPageVersion = line
            fio.LoadStringW(line)
            If line <> Gallery.SetPageMarkerTag() Then Return False
            Return Gallery.Load(fio)
        Catch ex As IOException
            Return False
        Finally
            fio.Close()
        End Try
    End Function

    Public Function Save() As Boolean
        Dim fio As KernFileIO.KernFileIO = KernFileIO.KernFileIO.OpenWrite(PageFile)
        Try
            fio.WriteString(PAGE_VERSION)
            fio.WriteString(Gallery.SetPageMarkerTag())
            Dim ok As Boolean = Gallery.Save(fio)
            fio.WriteString("}")
            Return ok
        Finally
            fio.Close()
        End Try
    End Function

    ''' <summary>Writes index.html into the site folder; the object sits at 0,0 with z-index 1.</summary>
    Public Function Export() As Boolean
        Dim id As String = Wrapper.objectname
        Dim fio As KernFileIO.KernFileIO = KernFileIO.KernFileIO.OpenWrite(Path.Combine(Kernel.WebPath, "index.html"))
        Try
            Dim tabIndex As Integer = 0
            fio.WriteString("<!DOCTYPE html><html><head><meta charset='utf-8'><style>")
            Dim ok As Boolean = Gallery.ExportCSSObject(fio, "", "", id, 1, True, 0, 0, Wrapper.w, Wrapper.h)
            fio.WriteString("</style></head><body>")
            ok = ok And Gallery.ExportHTMLLayoutObjectPre(fio, "", "", "", id, tabIndex)
            fio.WriteString("<script>var LMObjects=new Array();var objindex=0;")
            ok = ok And Gallery.ExportToDHTML(fio, id, String.Join(",", id, 0, 0, Wrapper.w, Wrapper.h, 1))
            fio.WriteString("</script></body></html>")
            Return ok
        Finally
            fio.Close()
        End Try
    End Function
End Class
