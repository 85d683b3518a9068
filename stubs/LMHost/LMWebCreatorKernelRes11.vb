' Stand-in for the host's resource and helper library: dialogs, pictures, paths and the property grid's base.
Imports System.Drawing.Imaging
Imports System.Globalization
Imports System.Text
Imports LMHypKernelWrp11

Namespace LMWebCreatorKernelRes11
    Public Class ClassOpenFile
        Public m_kernel As CLMKernel

        ''' <summary>Asks for image files, from the site folder unless given one; Nothing when the user cancels. The last flag is not used by the stand-in.</summary>
        Public Function GetImageFiles(ByVal owner As IWin32Window, ByVal folder As String, ByVal multiSelect As Boolean, ByVal reserved As Boolean) As String()
            Using dlg As New OpenFileDialog
                dlg.Filter = "Images|*.jpg;*.jpeg;*.png;*.gif;*.bmp|All files|*.*"
                dlg.Multiselect = multiSelect
                If folder = "" AndAlso m_kernel IsNot Nothing Then folder = m_kernel.WebPath
                dlg.InitialDirectory = folder
                If dlg.ShowDialog(owner) <> DialogResult.OK Then Return Nothing
                Return dlg.FileNames
            End Using
        End Function
    End Class

    Public Class VBHelpers
        ''' <summary>Walks the controls, and their children, and redraws the host's own ones.</summary>
        Public Shared Sub LMInitControls(ByVal controls As Control.ControlCollection)
            For Each c As Control In controls
                If TypeOf c Is LMUtilRes11.LMShadowLine Then c.Invalidate()
                LMInitControls(c.Controls)
            Next
        End Sub

        Public Shared Function LMSplitString(ByVal s As String, ByVal separator As String) As String()
            Return Split(s, separator)
        End Function
    End Class

    Public Class CLink
    End Class

    ''' <summary>
    ''' Base of a plug-in's property class. The grid gets each property of the subclass wrapped in
    ''' the ObjectPropertyDescriptor of the subclass's own assembly.
    ''' </summary>
    Public Class ClassBasePropertiesObject
        Implements ICustomTypeDescriptor

        Public m_object As CLMObject
        Public m_kernel As CLMKernel
        Public m_propertygrid As PropertyGrid

        ''' <summary>
        ''' Raised after the grid sets a property. Mono's grid raises PropertyValueChanged only when
        ''' the value reads back as it was set, which a drop-down editor's answer need not do.
        ''' </summary>
        Public Event ValueSet()

        Friend Sub OnValueSet()
            RaiseEvent ValueSet()
        End Sub

        Public Sub SetObjectBase(ByVal obj As CLMObject)
            m_object = obj
            obj.GetKernel(m_kernel)
        End Sub

        Public ReadOnly Property Maximize() As Boolean
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property Effect() As String
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property ToolTip() As String
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property RollOver() As String
            Get
                Return ""
            End Get
        End Property

        Public ReadOnly Property Link() As CLink
            Get
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property Event_Action() As String
            Get
                Return ""
            End Get
        End Property

        Public Function GetProperties(ByVal attributes() As Attribute) As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
            Dim wrapper As Type = Me.GetType().Assembly.GetType(Me.GetType().Namespace & ".ObjectPropertyDescriptor")
            Dim list As New List(Of PropertyDescriptor)
            For Each p As PropertyDescriptor In TypeDescriptor.GetProperties(Me, attributes, True)
                If wrapper Is Nothing Then list.Add(p) Else list.Add(Activator.CreateInstance(wrapper, p, m_object))
            Next
            Return New PropertyDescriptorCollection(list.ToArray())
        End Function

        Public Function GetProperties() As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
            Return GetProperties(Nothing)
        End Function

        Public Function GetAttributes() As AttributeCollection Implements ICustomTypeDescriptor.GetAttributes
            Return TypeDescriptor.GetAttributes(Me, True)
        End Function

        Public Function GetClassName() As String Implements ICustomTypeDescriptor.GetClassName
            Return TypeDescriptor.GetClassName(Me, True)
        End Function

        Public Function GetComponentName() As String Implements ICustomTypeDescriptor.GetComponentName
            Return TypeDescriptor.GetComponentName(Me, True)
        End Function

        Public Function GetConverter() As TypeConverter Implements ICustomTypeDescriptor.GetConverter
            Return TypeDescriptor.GetConverter(Me, True)
        End Function

        Public Function GetDefaultEvent() As EventDescriptor Implements ICustomTypeDescriptor.GetDefaultEvent
            Return TypeDescriptor.GetDefaultEvent(Me, True)
        End Function

        Public Function GetDefaultProperty() As PropertyDescriptor Implements ICustomTypeDescriptor.GetDefaultProperty
            Return TypeDescriptor.GetDefaultProperty(Me, True)
        End Function

        Public Function GetEditor(ByVal editorBaseType As Type) As Object Implements ICustomTypeDescriptor.GetEditor
            Return TypeDescriptor.GetEditor(Me, editorBaseType, True)
        End Function

        Public Function GetEvents() As EventDescriptorCollection Implements ICustomTypeDescriptor.GetEvents
            Return TypeDescriptor.GetEvents(Me, True)
        End Function

        Public Function GetEvents(ByVal attributes() As Attribute) As EventDescriptorCollection Implements ICustomTypeDescriptor.GetEvents
            Return TypeDescriptor.GetEvents(Me, attributes, True)
        End Function

        Public Function GetPropertyOwner(ByVal pd As PropertyDescriptor) As Object Implements ICustomTypeDescriptor.GetPropertyOwner
            Return Me
        End Function
    End Class

    ''' <summary>Wraps a property of a plug-in's property class; all but what a subclass overrides goes to the wrapped one.</summary>
    Public Class GlobalizedBaseObjectPropertyDescriptor
        Inherits PropertyDescriptor

        Protected m_BasePropertyDescriptor As PropertyDescriptor
        Protected m_object As CLMObject
        Protected m_kernel As CLMKernel

        Public Sub New(ByVal basePropertyDescriptor As PropertyDescriptor, ByVal obj As CLMObject)
            MyBase.New(basePropertyDescriptor)
            m_BasePropertyDescriptor = basePropertyDescriptor
            m_object = obj
        End Sub

        Public Overrides ReadOnly Property IsReadOnly() As Boolean
            Get
                Return m_BasePropertyDescriptor.IsReadOnly
            End Get
        End Property

        Public Overrides ReadOnly Property ComponentType() As Type
            Get
                Return m_BasePropertyDescriptor.ComponentType
            End Get
        End Property

        Public Overrides ReadOnly Property PropertyType() As Type
            Get
                Return m_BasePropertyDescriptor.PropertyType
            End Get
        End Property

        Public Overrides Function CanResetValue(ByVal component As Object) As Boolean
            Return m_BasePropertyDescriptor.CanResetValue(component)
        End Function

        Public Overrides Function GetValue(ByVal component As Object) As Object
            Return m_BasePropertyDescriptor.GetValue(component)
        End Function

        Public Overrides Sub ResetValue(ByVal component As Object)
            m_BasePropertyDescriptor.ResetValue(component)
        End Sub

        Public Overrides Sub SetValue(ByVal component As Object, ByVal value As Object)
            m_BasePropertyDescriptor.SetValue(component, value)
            CType(component, ClassBasePropertiesObject).OnValueSet()
        End Sub

        Public Overrides Function ShouldSerializeValue(ByVal component As Object) As Boolean
            Return m_BasePropertyDescriptor.ShouldSerializeValue(component)
        End Function
    End Class

    Public Class PositionDlgInPropertygrid
        ''' <summary>Places the drop-down beside the grid, on its left where the screen has room.</summary>
        Public Sub Position(ByVal grid As PropertyGrid, ByVal dlg As Form)
            If grid Is Nothing Then Exit Sub
            Dim topLeft As Point = grid.PointToScreen(Point.Empty)
            dlg.StartPosition = FormStartPosition.Manual
            dlg.Location = New Point(Math.Max(0, topLeft.X - dlg.Width), topLeft.Y)
        End Sub
    End Class

    ''' <summary>A picture read from a file through a stream; an unreadable file leaves it inactive.</summary>
    Public Class CBmp
        Private m_bmp As Bitmap

        Public Sub New(ByVal filename As String)
            Try
                Using fs As New FileStream(filename, FileMode.Open, FileAccess.Read), img As Image = Image.FromStream(fs)
                    m_bmp = New Bitmap(img)
                End Using
            Catch
                m_bmp = Nothing
            End Try
        End Sub

        Public ReadOnly Property Active() As Boolean
            Get
                Return m_bmp IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property Width() As Integer
            Get
                Return If(Active, m_bmp.Width, 0)
            End Get
        End Property

        Public ReadOnly Property Height() As Integer
            Get
                Return If(Active, m_bmp.Height, 0)
            End Get
        End Property

        Public Sub Draw(ByVal graf As Graphics, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
            graf.DrawImage(m_bmp, New Rectangle(x, y, w, h))
        End Sub

        ''' <summary>The largest rectangle of the picture's aspect ratio inside w x h, centred.</summary>
        Public Sub GetBmpBestFitRect(ByVal w As Integer, ByVal h As Integer, ByRef rect As Rectangle)
            Dim ratio As Double = Math.Min(w / Width, h / Height)
            Dim rw As Integer = CInt(Width * ratio)
            Dim rh As Integer = CInt(Height * ratio)
            rect = New Rectangle((w - rw) \ 2, (h - rh) \ 2, rw, rh)
        End Sub

        Public Sub BitmapResize(ByVal w As Integer, ByVal h As Integer)
            Dim resized As New Bitmap(Math.Max(1, w), Math.Max(1, h))
            Using g As Graphics = Graphics.FromImage(resized)
                g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                g.DrawImage(m_bmp, 0, 0, resized.Width, resized.Height)
            End Using
            m_bmp.Dispose()
            m_bmp = resized
        End Sub

        Public Sub Export(ByVal filename As String, ByVal format As ImageFormat)
            Using fs As New FileStream(filename, FileMode.Create, FileAccess.Write)
                m_bmp.Save(fs, format)
            End Using
        End Sub

        Public Sub Clear()
            If m_bmp IsNot Nothing Then m_bmp.Dispose()
            m_bmp = Nothing
        End Sub
    End Class

    Public Class PathUtilities
        ''' <summary>
        ''' For a path under webPath: the file name loses its accents, and every other character an
        ''' FTP server may refuse (anything but letters, digits, '.', '-' and '_') becomes '_'.
        ''' </summary>
        Public Shared Sub ValidateNameForFTP(ByRef path As String, ByVal webPath As String)
            If Not path.Replace("\"c, "/"c).StartsWith(webPath.Replace("\"c, "/"c), StringComparison.OrdinalIgnoreCase) Then Exit Sub
            Dim cut As Integer = Math.Max(path.LastIndexOf("\"c), path.LastIndexOf("/"c)) + 1
            Dim name As New StringBuilder
            For Each c As Char In path.Substring(cut).Normalize(NormalizationForm.FormD)
                If CharUnicodeInfo.GetUnicodeCategory(c) = UnicodeCategory.NonSpacingMark Then Continue For
                If (c >= "a"c And c <= "z"c) Or (c >= "A"c And c <= "Z"c) Or (c >= "0"c And c <= "9"c) Or c = "."c Or c = "-"c Or c = "_"c Then
                    name.Append(c)
                Else
                    name.Append("_"c)
                End If
            Next
            path = path.Substring(0, cut) & name.ToString()
        End Sub
    End Class
End Namespace
