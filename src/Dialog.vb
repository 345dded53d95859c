' Base form for modal dialogs that sends closing through overridable hooks. ExecuteDialog runs
' InitializeDialog and then shows the form modally. When the form closes with OK or Cancel, the
' accepting or canceling check can veto the close before DialogAccepted or DialogCanceled runs.
' Subclasses override the hooks and call AcceptDialog or CancelDialog to end the dialog.
Imports System.ComponentModel
Imports System.Windows.Forms

Public Class Dialog
    Inherits Form

    ' Constructors
    Public Sub New()
        MyBase.New()

        DialogResult = DialogResult.OK
    End Sub

    Protected Overrides Sub OnClosing(ByVal e As CancelEventArgs)
        ' Base Closing handlers run before the hooks. A hook that returns False sets Cancel and
        ' keeps the form open. Results other than OK or Cancel close without running any hook.
        MyBase.OnClosing(e)

        Select Case DialogResult

            Case DialogResult.OK

                If AcceptingDialog() Then
                    DialogAccepted()
                Else
                    e.Cancel = True
                    Exit Sub
                End If

            Case DialogResult.Cancel

                If CancelingDialog() Then
                    DialogCanceled()
                Else
                    e.Cancel = True
                    Exit Sub
                End If

        End Select
    End Sub

    ' Methods
    Public Function ExecuteDialog() As Boolean

        InitializeDialog()

        ' Only OK gives True, and Cancel gives False.
        Select Case ShowDialog()

            Case DialogResult.OK
                Return True

            Case DialogResult.Cancel
                Return False

        End Select
    End Function

    Protected Overridable Sub InitializeDialog()

    End Sub
    Protected Overridable Function AcceptingDialog() As Boolean
        Return True
    End Function
    Protected Overridable Function CancelingDialog() As Boolean
        Return True
    End Function
    Protected Overridable Sub DialogAccepted()

    End Sub
    Protected Overridable Sub DialogCanceled()

    End Sub

    ' Methods - Utilities
    Protected Sub AcceptDialog()
        ' Setting DialogResult on a form shown modally closes it, which runs OnClosing and the
        ' accept check.
        DialogResult = DialogResult.OK
    End Sub
    Protected Sub CancelDialog()
        DialogResult = DialogResult.Cancel
    End Sub

End Class
