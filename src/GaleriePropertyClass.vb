Imports LMUtilRes11.CResStrings
Imports LMWebCreatorCommon

Public Class GaleriePropertyClass
    Inherits LMWebCreatorKernelRes11.ClassBasePropertiesObject

    ''' <summary>
    ''' Field initializers run in declaration order, so this manager exists before m_galStyleChoice
    ''' reads its strings below.
    ''' </summary>
    Dim m_resMan As New System.Resources.ResourceManager("DormeLin.strings", _
         System.Reflection.Assembly.GetExecutingAssembly)

    ''' <summary>
    ''' Every value property below reads and writes the gallery through this reference, which is set
    ''' once in the constructor.
    ''' </summary>
    Friend m_gal As OBJGal

    Public Sub New(ByVal objet As LMHypKernelWrp11.CLMObject, ByVal manobjet As KernelManageObject.CLMManageObject)

        SetObjectBase(objet)
        ' The manager object passed in is kept as the gallery whose style, delay and pictures the
        ' properties below expose.
        m_gal = manobjet
    End Sub

    ''' <summary>
    ''' These Shadows properties are marked not browsable, which keeps the inherited properties of
    ''' the same names out of the property grid for galleries.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Shadows ReadOnly Property Maximize() As Boolean
        Get
            ' Nothing converted to Boolean gives False.
            Return Nothing
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
   Public Shadows ReadOnly Property Effect() As String
        Get
            Return Nothing
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Shadows ReadOnly Property ToolTip() As String
        Get
            Return Nothing
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Shadows ReadOnly Property RollOver() As String
        Get
            Return Nothing
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Shadows ReadOnly Property Link() As LMWebCreatorKernelRes11.CLink
        Get
            Return Nothing
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Shadows ReadOnly Property Event_Action() As String
        Get
            Return ""
        End Get
    End Property

#Region "Values"
    ''' <summary>
    ''' Display style choices, taken from the DormeLin.strings resources in this order: mosaic, then
    ''' slideshow.
    ''' </summary>
    Friend m_galStyleChoice() As String = {m_resMan.GetString("RES_MOSAIC"), m_resMan.GetString("RES_SLIDE")}
    Friend m_delayChoice() As String = {"2", "5", "10", "20"}

    ''' <summary>The display style, by its name in m_galStyleChoice.</summary>
    <System.ComponentModel.TypeConverter(GetType(galStyleChoice))> _
    Public Property GalleryStyle() As String
        Get
            ' galStyle is an index into the choice array, so 0 gives the mosaic name and 1 the
            ' slideshow name.
            Return m_galStyleChoice(m_gal.galStyle)
        End Get
        Set(ByVal value As String)
            ' The undo point is pushed before the gallery changes, and the redraw request comes
            ' after the change.
            m_kernel.PushUndoModifyObject(m_object, False)
            ' A name that is not in the list makes IndexOf return -1.
            m_gal.galStyle = Array.IndexOf(m_galStyleChoice, value)
            m_kernel.ReflectPropertyChange(m_object.objectname)
        End Set
    End Property

    ''' <summary>The slide delay in seconds; OBJGal keeps it in milliseconds.</summary>
    <System.ComponentModel.TypeConverter(GetType(delayChoice))> _
    Public Property SlideDelay() As String
        Get
            ' Here / gives a Double, so 5000 shows as "5" and 2500 as "2.5".
            Return CStr(m_gal.delay / 1000)
        End Get
        Set(ByVal value As String)
            m_kernel.PushUndoModifyObject(m_object, False)
            ' For example, "10" becomes 10000, and text that CInt cannot convert throws.
            m_gal.delay = CInt(value) * 1000
            m_kernel.ReflectPropertyChange(m_object.objectname)
        End Set
    End Property

    ''' <summary>
    ''' The pictures, edited in CImageFilenamesEditor's drop-down, which pushes its own undo point;
    ''' the value set afterwards only redraws the object.
    ''' </summary>
    <System.ComponentModel.Editor(GetType(CImageFilenamesEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property Pictures() As String
        Get
            ' The grid shows the number of pictures, not their file names.
            Return CStr(m_gal.GetImageCount())
        End Get
        Set(ByVal value As String)
            ' The value is ignored, and only the redraw request is made.
            m_kernel.ReflectPropertyChange(m_object.objectname)
        End Set
    End Property

#End Region
#Region "LibValues"
#End Region

End Class
