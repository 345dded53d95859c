Imports System.Windows.Forms
Imports System.Resources

''' <summary>
''' This class contains a template reader exception information
''' </summary>
Public Class TemplateReaderException
    Inherits ApplicationException

    ' Constructors
    Public Sub New()
        ' Carries no message; thrown for an unknown file version or record tag.
        MyBase.New()
    End Sub

End Class
