Imports LMUtilRes11.CResStrings
Imports LMWebCreatorCommon

Public Class GaleriePropertyClass
    Inherits LMWebCreatorKernelRes11.ClassBasePropertiesObject

    ''' <summary>
    ''' Field initializers run in declaration order, so this manager must stay above
    ''' m_galStyleChoice, which reads its strings during construction.
    ''' </summary>
    Dim m_resMan As New System.Resources.ResourceManager("DormeLin.strings", _
         System.Reflection.Assembly.GetExecutingAssembly)

    Protected m_gal As OBJGal

    Public Sub New(ByVal objet As LMHypKernelWrp11.CLMObject, ByVal manobjet As KernelManageObject.CLMManageObject)

        SetObjectBase(objet)
        m_gal = manobjet
    End Sub

    ''' <summary>
    ''' Shadows plus Browsable(False) keeps this general property out of the property grid for a
    ''' gallery, and the other hidden properties below follow the same pattern.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Shadows ReadOnly Property Maximize() As Boolean
        Get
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
    Dim m_galStyleChoice() As String = {m_resMan.GetString("RES_MOSAIC"), m_resMan.GetString("RES_SLIDE")}
    Dim m_delayChoice() As String = {"2", "5", "10", "20"}

#End Region
#Region "LibValues"
#End Region

End Class
