' Constants
Public Class PropertyDescriptionContants

    ''' <summary>
    ''' These three category names match the Category strings used on Template, TemplateField and
    ''' TemplatePage, where they group properties in the property grid.
    ''' </summary>
    Public Const DESIGN_PROPERTY_CATEGORY As String = "Design"
    Public Const BEHAVIOR_PROPERTY_CATEGORY As String = "Behavior"
    Public Const APPEARANCE_PROPERTY_CATEGORY As String = "Appearance"
    ''' <summary>
    ''' These texts must be Const because they are passed as DescriptionAttribute arguments, and
    ''' attribute arguments have to be compile-time constants. The grid shows the text for the
    ''' selected property.
    ''' </summary>
    Public Const TEMPLATE_NAME As String = "Sets the name of the template."
    Public Const TEMPLATE_TITLE As String = "Sets the title associated with template, it will be displayed at the top of each card."
    ''' <summary>
    ''' This text only describes the bracket syntax, and Template stores the default card name as a
    ''' plain string.
    ''' </summary>
    Public Const TEMPLATE_DEFAULT_CARD_NAME As String = "Sets the value used as default card name when new card is created. You can reference a field value using [FieldName]."
    Public Const TEMPLATE_ICON As String = "Sets the icon associated with template, it will be displayed beside the card name."
    Public Const TEMPLATE_PAGE_NAME As String = "Sets the name of the page."
    Public Const TEMPLATE_PAGE_TITLE As String = "Sets the title associated with page, it will be displayed on the page's tab."
    Public Const TEMPLATE_FIELD_NAME As String = "Sets the name of the field."
    Public Const TEMPLATE_FIELD_IMPORT_EXPRESSION As String = "Sets the expression used to import a value from a card created with DrariNo v1. You can reference a field value using [FieldName]."
    Public Const TEMPLATE_FIELD_CAPTION As String = "Sets the caption associated with field, it will be displayed beside or above the field."
    Public Const TEMPLATE_FIELD_BORDER_STYLE As String = "Sets a value specifying the style of field's border."
    Public Const TEMPLATE_FIELD_TYPE As String = "Sets the field type."
    Public Const TEMPLATE_FIELD_DEFAULT_VALUE As String = "Sets the default value for the field used when new card is created."
    ''' <summary>
    ''' The flag only controls masking on display, and TemplateField keeps the value itself
    ''' unchanged.
    ''' </summary>
    Public Const TEMPLATE_FIELD_PROTECTED As String = "Sets a value specifying if the field will be displayed like a password (using *****)."
    ''' <summary>
    ''' The separators are part of the text, and TemplateField stores the whole string exactly as
    ''' entered.
    ''' </summary>
    Public Const TEMPLATE_FIELD_LIST As String = "Sets the list of values for a ComboBox. You can add several values to the list by separating each value with semicolons. Example Apples;Oranges;Peaches."
    Public Const TEMPLATE_FIELD_MULTILINE As String = "Sets a value indicating whether this is a multiline text box."

End Class
