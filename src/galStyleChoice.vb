' A string converter that limits a property to a fixed drop-down list, read from the
' m_galStyleChoice field of the object being edited.
Imports System.ComponentModel

Public Class galStyleChoice
    Inherits StringConverter

    Public Overloads Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function ' GetStandardValuesSupported

    ''' <summary>
    ''' Exclusive means only the listed values can be chosen; typed text outside the list is not
    ''' offered.
    ''' </summary>
    Public Overloads Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function ' GetStandardValuesExclusive

    Public Overloads Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection

        Dim obj As DormeLin.GaleriePropertyClass
        ' Several selected objects arrive as an Array, and only the first one's list is shown.
        If TypeOf context.Instance Is Array Then
            Dim arr As Array = context.Instance
            obj = arr(0)
        Else
            obj = context.Instance
        End If

        Return New StandardValuesCollection(obj.m_galStyleChoice)
    End Function ' GetStandardValues
End Class
