Imports System.Reflection

''' <summary>
''' Reaches the forms' designer parts and handlers as the running program does, and answers
''' the modal windows they open.
''' </summary>
Public Module TestSupport

    Private Const Members As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Function Part(Of T)(owner As Object, name As String) As T
        Return CType(owner.GetType().GetProperty(name, Members).GetValue(owner, Nothing), T)
    End Function

    Public Sub Click(owner As Object, menuItemName As String)
        Part(Of MenuItem)(owner, menuItemName).PerformClick()
    End Sub

    Public Function Invoke(owner As Object, methodName As String, ParamArray args As Object()) As Object
        Return owner.GetType().GetMethod(methodName, Members).Invoke(owner, args)
    End Function

    ''' <summary>
    ''' Presses and releases the left button, as the mouse does, on the innermost control at the point.
    ''' </summary>
    Public Sub MouseClick(target As Control, at As Point)
        Dim inner As Control = target.GetChildAtPoint(at)
        If inner IsNot Nothing Then
            MouseClick(inner, at - New Size(inner.Location))
            Return
        End If
        Dim position As New IntPtr(at.Y << 16 Or at.X)
        Invoke(target, "WndProc", Message.Create(target.Handle, &H201, New IntPtr(1), position))
        Invoke(target, "WndProc", Message.Create(target.Handle, &H202, IntPtr.Zero, position))
    End Sub

    ''' <summary>
    ''' Once a modal window of type T is open, runs the action on it and closes it.
    ''' </summary>
    Public Sub OnModal(Of T As Form)(action As Action(Of T))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each form As Form In System.Windows.Forms.Application.OpenForms
                    If TypeOf form Is T AndAlso form.Modal Then
                        timer.Dispose()
                        action(CType(form, T))
                        If Not form.IsDisposed Then form.Close()
                        Return
                    End If
                Next
            End Sub
        timer.Start()
    End Sub

    ''' <summary>
    ''' Answers the next message box with the button of the given text.
    ''' </summary>
    Public Sub Answer(buttonText As String)
        OnModal(Of Form)(Sub(box) box.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = buttonText).PerformClick())
    End Sub

    Public Function NewEditor() As Editor
        Clipboard.Reset()
        Dim editor As New Editor()
        editor.Show()
        Return editor
    End Function

    Public Function TreeOf(editor As Editor) As Tree
        Return Part(Of Tree)(editor, "Tree")
    End Function

End Module

''' <summary>
''' Starts the program's own Main in an application domain of its own, so that the program is
''' the entry assembly, and hands back what a probe read from the editor once it was idle.
''' </summary>
Public Class ProgramRun

    Public Shared Function Start(probe As Func(Of Editor, String), ParamArray args As String()) As String
        Dim domainSetup As New AppDomainSetup With {.ApplicationBase = IO.Path.GetDirectoryName(GetType(ProgramRun).Assembly.Location)}
        Dim domain As AppDomain = AppDomain.CreateDomain("program", Nothing, domainSetup)
        Try
            domain.SetData("probe", probe.Method.DeclaringType.AssemblyQualifiedName & "|" & probe.Method.Name)
            domain.DoCallBack(AddressOf WatchIdle)
            domain.ExecuteAssembly(GetType(Editor).Assembly.Location, args)
            Return CStr(domain.GetData("result"))
        Finally
            AppDomain.Unload(domain)
        End Try
    End Function

    Private Shared Sub WatchIdle()
        AddHandler System.Windows.Forms.Application.Idle, AddressOf Probe
    End Sub

    Private Shared Sub Probe(sender As Object, e As EventArgs)
        RemoveHandler System.Windows.Forms.Application.Idle, AddressOf Probe
        Dim editor As Editor = CType(System.Windows.Forms.Application.OpenForms(0), Editor)
        Dim names As String() = CStr(AppDomain.CurrentDomain.GetData("probe")).Split("|"c)
        Try
            AppDomain.CurrentDomain.SetData("result", Type.GetType(names(0)).GetMethod(names(1)).Invoke(Nothing, New Object() {editor}))
        Catch ex As Exception
            AppDomain.CurrentDomain.SetData("result", ex.ToString())
        Finally
            editor.Close()
        End Try
    End Sub

End Class
