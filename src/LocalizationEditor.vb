' Shows a modal grid for editing one template's localized texts in six languages side by side. The
' constructor calls CreateGrid once to install the column layout. ShowDialog then runs
' PopulateGrid, which wraps the template title, each page title and each field caption in a
' LocalizationEditorItem row and binds the list. The copy and paste links move one whole column at
' a time between the grid and the clipboard as newline-separated text, bounded by the row count
' that PopulateGrid records.
Option Explicit On
Option Strict On

Imports System
Imports System.ComponentModel

Public Class LocalizationEditor

    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        CreateGrid()
    End Sub

#Region " Data Grid manipulation "

    ''' <summary>
    ''' One grid row. Each language property reads and writes through Value(language) of the wrapped
    ''' LocalizedString, and the mapping names in CreateGrid must match these property names
    ''' exactly.
    ''' </summary>
    Public Class LocalizationEditorItem
        ''' <summary>
        ''' Row label, shown in the read-only first column.
        ''' </summary>
        Protected _Name As String
        Protected _InnerLocalizedString As LocalizedString

        Public Sub New(ByVal name As String, ByVal localizedString As LocalizedString)
            Me._Name = name
            Me._InnerLocalizedString = localizedString
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return Me._Name
            End Get
        End Property

        Public ReadOnly Property InnerLocalizedString() As LocalizedString
            Get
                Return Me._InnerLocalizedString
            End Get
        End Property

        Public Property EnglishValue() As String
            Get
                Return Me._InnerLocalizedString.Value(Language.ApplicationLanguage.English)
            End Get
            Set(ByVal Value As String)
                Me._InnerLocalizedString.Value(Language.ApplicationLanguage.English) = Value
            End Set
        End Property
        Public Property SpanishValue() As String
            Get
                Return Me._InnerLocalizedString.Value(Language.ApplicationLanguage.Spanish)
            End Get
            Set(ByVal Value As String)
                Me._InnerLocalizedString.Value(Language.ApplicationLanguage.Spanish) = Value
            End Set
        End Property
        Public Property FrenchValue() As String
            Get
                Return Me._InnerLocalizedString.Value(Language.ApplicationLanguage.French)
            End Get
            Set(ByVal Value As String)
                Me._InnerLocalizedString.Value(Language.ApplicationLanguage.French) = Value
            End Set
        End Property
        Public Property GermanValue() As String
            Get
                Return Me._InnerLocalizedString.Value(Language.ApplicationLanguage.German)
            End Get
            Set(ByVal Value As String)
                Me._InnerLocalizedString.Value(Language.ApplicationLanguage.German) = Value
            End Set
        End Property
        Public Property DutchValue() As String
            Get
                Return Me._InnerLocalizedString.Value(Language.ApplicationLanguage.Dutch)
            End Get
            Set(ByVal Value As String)
                Me._InnerLocalizedString.Value(Language.ApplicationLanguage.Dutch) = Value
            End Set
        End Property
        Public Property PortugueseValue() As String
            Get
                Return Me._InnerLocalizedString.Value(Language.ApplicationLanguage.Portuguese)
            End Get
            Set(ByVal Value As String)
                Me._InnerLocalizedString.Value(Language.ApplicationLanguage.Portuguese) = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Number of rows in the current grid, set by PopulateGrid. The copy and paste handlers loop
    ''' from 0 to this minus one, so while it is 0, copy puts an empty string on the clipboard and
    ''' paste changes nothing.
    ''' </summary>
    Protected _ItemCount As Integer = 0

#End Region

    ''' <summary>
    ''' Fills the grid from the given template before showing the form modally; Overloads keeps the
    ''' base Form's parameterless ShowDialog, which the last line calls.
    ''' </summary>
    Public Overloads Sub ShowDialog(ByVal templateNode As TemplateNode)
        PopulateGrid(templateNode)

        Me.ShowDialog()
    End Sub

    ''' <summary>
    ''' Builds one table style whose column order fixes the column numbers that the copy and paste
    ''' handlers use: 0 is the row label, and 1 to 6 are English, Spanish, French, German, Dutch and
    ''' Portuguese. Each MappingName must equal a LocalizationEditorItem property name, or that
    ''' column is not bound.
    ''' </summary>
    Protected Sub CreateGrid()
        Dim templateTitleColumnStyle As New DataGridTextBoxColumn()
        Dim englishValueColumnStyle As New DataGridTextBoxColumn()
        Dim spanishValueColumnStyle As New DataGridTextBoxColumn()
        Dim frenchValueColumnStyle As New DataGridTextBoxColumn()
        Dim germanValueColumnStyle As New DataGridTextBoxColumn()
        Dim dutchValueColumnStyle As New DataGridTextBoxColumn()
        Dim portugueseValueColumnStyle As New DataGridTextBoxColumn()

        ' Setup the column style for the Template Title
        With templateTitleColumnStyle
            .HeaderText = Localization.GetString("UI.0013")
            .MappingName = "Name"
            .Width = 120
            .ReadOnly = True
            .TextBox.BackColor = SystemColors.Window ' hack to make column be readonly
        End With

        ' Setup the column style for the English value
        With englishValueColumnStyle
            .HeaderText = Localization.GetString("UI.0009")
            .MappingName = "EnglishValue"
            .Width = 100
        End With

        ' Setup the column style for the Spanish value
        With spanishValueColumnStyle
            .HeaderText = Localization.GetString("UI.0010")
            .MappingName = "SpanishValue"
            .Width = 100
        End With

        ' Setup the column style for the French value
        With frenchValueColumnStyle
            .HeaderText = Localization.GetString("UI.0011")
            .MappingName = "FrenchValue"
            .Width = 100
        End With

        ' Setup the column style for the German value
        With germanValueColumnStyle
            .HeaderText = Localization.GetString("UI.0012")
            .MappingName = "GermanValue"
            .Width = 100
        End With

        ' Setup the column style for the Dutch value
        With dutchValueColumnStyle
            .HeaderText = Localization.GetString("UI.0014")
            .MappingName = "DutchValue"
            .Width = 100
        End With

        ' Setup the column style for the Portuguese value
        With portugueseValueColumnStyle
            .HeaderText = Localization.GetString("UI.0015")
            .MappingName = "PortugueseValue"
            .Width = 100
        End With

        ' Create a DataGridTable and add the column(s) to it
        Dim gridTableStyle As New DataGridTableStyle(False)
        With gridTableStyle
            .PreferredRowHeight = 18
            .RowHeadersVisible = False
            ' DataGrid applies a table style to a list source whose type name matches this
            ' MappingName; PopulateGrid binds an ArrayList, so binding any other collection type
            ' would leave these styles unused.
            .MappingName = "ArrayList"
            .GridColumnStyles.Add(templateTitleColumnStyle)
            .GridColumnStyles.Add(englishValueColumnStyle)
            .GridColumnStyles.Add(spanishValueColumnStyle)
            .GridColumnStyles.Add(frenchValueColumnStyle)
            .GridColumnStyles.Add(germanValueColumnStyle)
            .GridColumnStyles.Add(dutchValueColumnStyle)
            .GridColumnStyles.Add(portugueseValueColumnStyle)
        End With
        DataGrid.TableStyles.Add(gridTableStyle)
    End Sub

    ''' <summary>
    ''' Rows follow tree order: the template title, then for each page its title followed by its
    ''' fields' captions, so 2 pages of 3 fields each give 1 + 2 × (1 + 3) = 9 rows. Every child of
    ''' the template node must be a TemplatePageNode and every child of a page a TemplateFieldNode,
    ''' because For Each converts each element to the loop variable's type and throws otherwise.
    ''' </summary>
    Protected Sub PopulateGrid(ByVal templateNode As TemplateNode)
        Dim items As New ArrayList()

        items.Add(New LocalizationEditorItem("Template.Title", templateNode.InnerTemplate.TitleLocalizedString))

        Dim pageNode As TemplatePageNode
        Dim fieldNode As TemplateFieldNode
        For Each pageNode In templateNode.Nodes
            items.Add(New LocalizationEditorItem("Page '" & pageNode.InnerTemplatePage.Name & "'.Title", pageNode.InnerTemplatePage.TitleLocalizedString))

            For Each fieldNode In pageNode.Nodes
                items.Add(New LocalizationEditorItem("Field '" & fieldNode.InnerTemplateField.Name & "'.Caption", fieldNode.InnerTemplateField.CaptionLocalizedString))
            Next
        Next

        Me._ItemCount = items.Count

        ' The grid edits these wrapper objects, so each committed cell goes through the item's
        ' property setter into the wrapped LocalizedString.
        DataGrid.DataSource = items
    End Sub

    ''' <summary>
    ''' Copies the column holding the current cell, one line per row with a newline after each, so
    ''' rows "a", "b", "c" give "a" CR LF "b" CR LF "c" CR LF; the label column can be copied as
    ''' well.
    ''' </summary>
    Protected Sub CopyColumnLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles CopyColumnLink.LinkClicked
        Dim stringBuilder As New System.Text.StringBuilder()
        Dim i As Integer

        ' Create the entire column via concatenation
        For i = 0 To Me._ItemCount - 1
            stringBuilder.Append(CType(DataGrid(i, DataGrid.CurrentCell.ColumnNumber), String))
            stringBuilder.Append(Environment.NewLine)
        Next

        ' Move to the clipboard
        System.Windows.Forms.Clipboard.SetDataObject(stringBuilder.ToString(), False)
    End Sub

    ''' <summary>
    ''' Writes clipboard lines into the current cell's column from row 0 down: line i goes to row i,
    ''' rows beyond the last line keep their text, and lines beyond the last row are ignored.
    ''' </summary>
    Protected Sub PasteColumnLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles PasteColumnLink.LinkClicked
        If Not (System.Windows.Forms.Clipboard.GetDataObject().GetDataPresent(GetType(String))) Then
            Return
        End If

        Dim s As String = CType(System.Windows.Forms.Clipboard.GetDataObject().GetData(GetType(String)), String)

        ' CChar keeps only the first character of NewLine, which on Windows is CR, so the split
        ' leaves each LF at the start of the following piece for RemoveControlChars to drop. The
        ' copied text "a" CR LF "b" CR LF splits into "a", LF "b" and "", so with three rows the
        ' third row is set to an empty string.
        Dim lines() As String = s.Split(New Char() {CChar(Environment.NewLine)})

        Dim i As Integer
        For i = 0 To Me._ItemCount - 1
            If i < lines.Length Then
                DataGrid(i, DataGrid.CurrentCell.ColumnNumber) = RemoveControlChars(lines(i))
            End If
        Next
    End Sub

    Protected Function RemoveControlChars(ByVal value As String) As String
        Dim stringBuilder As New Text.StringBuilder

        Dim c As Char
        For Each c In value

            ' Char.IsControl covers CR, LF and tab, so a tab inside a pasted cell is removed too;
            ' LF "x" tab "y" becomes "xy".
            If Not (Char.IsControl(c)) Then
                stringBuilder.Append(c)
            End If

        Next

        Return stringBuilder.ToString()
    End Function

End Class
