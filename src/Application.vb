' Reads product metadata from the version resource of the process's entry assembly and shows
' message boxes captioned with that product name. No property caches its value, so every call
' reads the file version info again, and each message box call reads ProductName again.
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Diagnostics

''' <summary>
''' This class is used to retrieve application information
''' </summary>
Public Class Application

    ' Constants
    Public Const TEMPLATE_EXTENSION As String = "cct"

    Public Shared ReadOnly Property ProductName() As String
        Get
            ' The value comes from the version resource of the started executable, not of the
            ' assembly that defines this class.
            Return FileVersionInfo.GetVersionInfo(Assembly.GetEntryAssembly.Location).ProductName
        End Get
    End Property
    Public Shared ReadOnly Property Version() As String
        Get
            Return FileVersionInfo.GetVersionInfo(Assembly.GetEntryAssembly.Location).FileVersion
        End Get
    End Property
    Public Shared ReadOnly Property Company() As String
        Get
            Return FileVersionInfo.GetVersionInfo(Assembly.GetEntryAssembly.Location).CompanyName
        End Get
    End Property
    Public Shared ReadOnly Property Description() As String
        Get
            ' Description maps to the Comments entry of the version resource.
            Return FileVersionInfo.GetVersionInfo(Assembly.GetEntryAssembly.Location).Comments
        End Get
    End Property
    Public Shared ReadOnly Property ApplicationFolder() As String
        Get
            Return Path.GetDirectoryName(Assembly.GetEntryAssembly.Location)
        End Get
    End Property

    Public Shared Sub ShowInformationMessage(ByVal message As String)

        MessageBox.Show(message, ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

    End Sub
    Public Shared Sub ShowErrorMessage(ByVal message As String)

        MessageBox.Show(message, ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

    End Sub

    ''' <summary>
    ''' Unlike the two helpers above, the caller chooses the buttons and icon and gets back the
    ''' button that was clicked, and no default button is forced.
    ''' </summary>
    Public Shared Function ShowDialog(ByVal message As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult

        Return MessageBox.Show(message, ProductName, buttons, icon)

    End Function

End Class
