' Gives central access to the assembly's embedded resources. Strings come from the "StringTable"
' resource set and can have %N placeholders filled in. Icons are loaded from manifest resource
' streams and cached by name. The shared constructor creates both stores before any member runs.
Imports System
Imports System.Collections
Imports System.Drawing
Imports System.Globalization
Imports System.Resources
Imports System.Text

Public Class ResourceManager

    ' Variables
    Protected Shared _ResourceManager As System.Resources.ResourceManager
    Protected Shared _IconCache As Hashtable

    ' Constructors
    Shared Sub New()
        _IconCache = New Hashtable()
        _ResourceManager = New System.Resources.ResourceManager("StringTable", Reflection.Assembly.GetExecutingAssembly())
    End Sub

    ' Methods
    Public Overloads Shared Function GetString(ByVal key As String) As String
        Return _ResourceManager.GetString(key)
    End Function
    Public Overloads Shared Function GetString(ByVal key As String, ByVal ParamArray parameters() As String) As String

        Dim result As New StringBuilder(_ResourceManager.GetString(key))

        For Index As Integer = 0 To parameters.Length - 1
            ' Placeholders count from zero, so "%0 of %1" with "3" and "5" becomes "3 of 5".
            result.Replace("%" + Index.ToString(CultureInfo.InvariantCulture), parameters(Index))
        Next

        Return result.ToString()

    End Function

    Public Shared Function GetIcon(ByVal name As String) As Icon

        If _IconCache.ContainsKey(name) Then

            ' Every caller gets the same Icon instance for a given name, and
            ' Template.ShouldSerializeIcon relies on this when it compares icons by reference.
            Return CType(_IconCache(name), Icon)

        Else

            Dim icon As New Icon(Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(name))

            _IconCache.Add(name, icon)

            Return icon

        End If

    End Function

End Class
