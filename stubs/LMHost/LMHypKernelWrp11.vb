' Stand-in for the host's kernel: the page object wrapper and the services the host gives a plug-in.
Imports System.Globalization
Imports KernelManageObject

Namespace LMHypKernelWrp11
    Public Class CLMObject
        Public objectname As String
        Public dllname As String
        Public w As Integer
        Public h As Integer
        Public m_kernel As CLMKernel
        ''' <summary>The plug-in object behind this wrapper; undo copies it.</summary>
        Public m_manageobject As CLMManageObject

        Public Sub GetKernel(ByRef kernel As CLMKernel)
            kernel = m_kernel
        End Sub
    End Class

    Public Class CLMKernel
        ''' <summary>The site folder, ending with the directory separator.</summary>
        Public WebPath As String
        ''' <summary>Version of the page being read, as the page file gives it.</summary>
        Public CurPageVersion As String = "8.1.0.0"

        Public Event PropertyChanged(ByVal objectname As String)
        Public Event UndoDone(ByVal obj As CLMObject)

        Private m_undo As New Stack(Of KeyValuePair(Of CLMObject, CLMManageObject))

        ' id, name, dll id, script function name; 0 is none.
        Private Shared ReadOnly s_effects As String(,) = {
            {"0", "None", "", "null"},
            {"1", "Box in", "LMBoxIn", "LMEffectBoxIn"},
            {"2", "Box out", "LMBoxOut", "LMEffectBoxOut"},
            {"15", "Dissolve", "LMDissolve", "LMEffectDissolve"},
            {"16", "Fade in", "LMFadeIn", "LMEffectFadeIn"},
            {"17", "Slide from left", "LMSlideLeft", "LMEffectSlideLeft"},
            {"18", "Slide from right", "LMSlideRight", "LMEffectSlideRight"},
            {"19", "Zoom in", "LMZoomIn", "LMEffectZoomIn"},
            {"23", "Random bars", "LMRandomBars", "LMEffectRandomBars"},
            {"24", "Slide from top", "LMSlideTop", "LMEffectSlideTop"},
            {"28", "Checkerboard", "LMCheckerboard", "LMEffectCheckerboard"},
            {"29", "Spiral", "LMSpiral", "LMEffectSpiral"}}
        Private Const EFFECT_VERSION As Integer = 1

        Private Function Normal(ByVal path As String) As String
            Return path.Replace("\"c, "/"c)
        End Function

        Public Function FileToAbsolutePath(ByVal path As String) As String
            If path = "" Then Return ""
            path = path.Replace("\"c, IO.Path.DirectorySeparatorChar)
            If IO.Path.IsPathRooted(path) Then Return path
            Return IO.Path.Combine(WebPath, path)
        End Function

        Public Function FileToRelatifPath(ByVal path As String) As String
            Dim rel As String = FileToRelatifPathWeb(path)
            If rel = Normal(path) Then Return path
            Return rel.Replace("/"c, "\"c)
        End Function

        ''' <summary>The part of the path under WebPath, with forward slashes; a path elsewhere stays whole.</summary>
        Public Function FileToRelatifPathWeb(ByVal path As String) As String
            Dim p As String = Normal(path)
            Dim root As String = Normal(WebPath)
            If p.StartsWith(root, StringComparison.OrdinalIgnoreCase) Then Return p.Substring(root.Length)
            Return p
        End Function

        Public Function GetCurPageVersion() As Double
            Return VersionStringToDouble(CurPageVersion)
        End Function

        ''' <summary>Each dotted part counts a thousand times the next: 8.1.0.0 is above 8.0.9.0.</summary>
        Public Function VersionStringToDouble(ByVal version As String) As Double
            Dim result As Double = 0
            Dim parts As String() = version.Split("."c)
            For i As Integer = 0 To 3
                result *= 1000
                If i < parts.Length Then result += Double.Parse(parts(i), CultureInfo.InvariantCulture)
            Next
            Return result
        End Function

        Public Sub GetListEffectApp(ByRef ids As Integer(), ByRef names As String())
            Dim n As Integer = s_effects.GetLength(0)
            ReDim ids(n - 1)
            ReDim names(n - 1)
            For i As Integer = 0 To n - 1
                ids(i) = CInt(s_effects(i, 0))
                names(i) = s_effects(i, 1)
            Next
        End Sub

        Private Function EffectRow(ByVal column As Integer, ByVal value As String) As Integer
            For i As Integer = 0 To s_effects.GetLength(0) - 1
                If s_effects(i, column) = value Then Return i
            Next
            Return 0
        End Function

        ''' <summary>An unknown or empty dll id is no effect.</summary>
        Public Function DllId2EffectId(ByVal dllid As String, ByVal version As Integer) As Integer
            Return CInt(s_effects(EffectRow(2, dllid), 0))
        End Function

        Public Sub EffectId2DllId(ByVal effectid As Integer, ByRef dllid As String, ByRef version As Integer)
            dllid = s_effects(EffectRow(0, CStr(effectid)), 2)
            version = EFFECT_VERSION
        End Sub

        Public Function EffectIdFunctionName(ByVal effectid As Integer) As String
            Return s_effects(EffectRow(0, CStr(effectid)), 3)
        End Function

        ''' <summary>The user interface's culture as a tag with a hyphen; en-US where it has none.</summary>
        Public Sub GetAppliactionLanguage(ByRef lang As String)
            lang = CultureInfo.CurrentUICulture.Name
            If Not lang.Contains("-") Then lang = "en-US"
        End Sub

        ''' <summary>
        ''' Keeps a copy of the object's state: a new object of its class filled by CopyFrom. The
        ''' plug-in's dialog editor passes True and its tab False; the stand-in keeps both alike.
        ''' </summary>
        Public Sub PushUndoModifyObject(ByVal obj As CLMObject, ByVal fromDialog As Boolean)
            Dim copy As CLMManageObject = Activator.CreateInstance(obj.m_manageobject.GetType())
            copy.CopyFrom(obj.m_manageobject)
            m_undo.Push(New KeyValuePair(Of CLMObject, CLMManageObject)(obj, copy))
        End Sub

        Public Sub UndoClick()
            If m_undo.Count = 0 Then Exit Sub
            Dim last As KeyValuePair(Of CLMObject, CLMManageObject) = m_undo.Pop()
            last.Key.m_manageobject.CopyFrom(last.Value)
            RaiseEvent UndoDone(last.Key)
        End Sub

        Public Sub ReflectPropertyChange(ByVal objectname As String)
            RaiseEvent PropertyChanged(objectname)
        End Sub
    End Class
End Namespace
