Imports System.Windows.Forms


Public Class Main

    <STAThread()> Public Shared Sub Main(ByVal args() As String)

        ' Enable Windows XP visual effects
        System.Windows.Forms.Application.EnableVisualStyles()
        System.Windows.Forms.Application.DoEvents()

        ' Load settings
        Settings.Load()

        ' Add a close event for registry save
        AddHandler AppDomain.CurrentDomain.ProcessExit, AddressOf ProcessExit

        Dim editor As New Editor()

        ' Show the editor
        editor.Show()

        ' Only exactly one argument is treated as a template path to open; any other count
        ' opens no file.
        If args.Length = 1 Then
            editor.OpenTemplate(args(0))
        End If

        ' Default object for the app
        System.Windows.Forms.Application.Run(editor)

    End Sub

    ''' <summary>
    ''' Runs when the process exits, so settings are saved however the editor is closed.
    ''' </summary>
    Protected Shared Sub ProcessExit(ByVal sender As Object, ByVal e As EventArgs)

        Settings.Save()

    End Sub

End Class
