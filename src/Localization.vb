''' <summary>
''' Looks up strings in the StringTable resources of this assembly, using the thread's current UI
''' culture, and can fill %n placeholders.
''' </summary>
Public Class Localization
    Protected Shared _ResourceManager As New Resources.ResourceManager("StringTable", Reflection.Assembly.GetExecutingAssembly)

    Public Shared Function GetString(ByVal key As String) As String
        ' A missing key makes the resource manager return Nothing, which the StringBuilder turns
        ' into an empty result.
        Dim final As New Text.StringBuilder(_ResourceManager.GetString(key))

        Return final.ToString
    End Function
    Public Shared Function GetString(ByVal key As String, ByVal ParamArray parameters As String()) As String
        Dim count As Integer
        Dim final As New Text.StringBuilder(_ResourceManager.GetString(key))
        For count = 0 To parameters.Length - 1
            ' %0 takes parameters(0), %1 takes parameters(1) and so on: "Page %0 of %1" with
            ' {"2","9"} gives "Page 2 of 9".
            final.Replace("%" & count.ToString(System.Globalization.CultureInfo.InvariantCulture), parameters(count))
        Next
        Return final.ToString
    End Function
End Class
