Imports System.Windows.Forms
Imports System.Resources

''' <summary>
''' This class contains an invalid property value exception information
''' </summary>
Public Class InvalidPropertyValueException
    Inherits ApplicationException

    ' Constructors
    Public Sub New(ByVal message As String)
        ' The message is shown as given; the property setters pass localized text.
        MyBase.New(message)
    End Sub

End Class
