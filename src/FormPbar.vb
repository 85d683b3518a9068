''' <summary>
''' Declares the FormPbar class without adding any members of its own.
''' </summary>
Public Class FormPbar

End Class
