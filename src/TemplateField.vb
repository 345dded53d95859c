' Describes one field of a template page, both for editing in a property grid and for saving:
' name, import expression, caption with translations, border style, type, default value, masking
' flag, list text and multiline flag. Each browsable setter stores its value and raises
' PropertyChanged, and the name setter rejects empty names. Setting Multiline to True forces the
' type back to TextBox. Clone copies every field into a new instance and duplicates the caption
' object, so later edits to one copy do not reach the other.
Imports System
Imports System.ComponentModel
Imports System.Windows.Forms

''' <summary>
''' This class contains template field properties
''' </summary>
Public Class TemplateField
    Implements ICloneable

    ' Constants
    Protected Const TEMPLATE_FIELD_DEFAULT_NAME As String = "MyField"
    Protected Const TEMPLATE_FIELD_DEFAULT_IMPORT_EXPRESSION As String = ""
    Protected Const TEMPLATE_FIELD_DEFAULT_CAPTION As String = "My Field:"
    Protected Const TEMPLATE_FIELD_DEFAULT_BORDER_STYLE As String = "Default"
    Protected Const TEMPLATE_FIELD_DEFAULT_TYPE As String = "TextBox"
    Protected Const TEMPLATE_FIELD_DEFAULT_DEFAULT_VALUE As String = ""
    Protected Const TEMPLATE_FIELD_DEFAULT_PROTECTED As Boolean = False
    Protected Const TEMPLATE_FIELD_DEFAULT_LIST As String = ""
    Protected Const TEMPLATE_FIELD_DEFAULT_MULTILINE As Boolean = False

    ' Variables
    Protected _Name As String = TEMPLATE_FIELD_DEFAULT_NAME
    Protected _ImportExpression As String = TEMPLATE_FIELD_DEFAULT_IMPORT_EXPRESSION
    Protected _Caption As LocalizedString = New LocalizedString(TEMPLATE_FIELD_DEFAULT_CAPTION)
    ''' <summary>
    ''' The default text is parsed into the enum once per instance, so "Default" gives
    ''' BorderStyleEnum.Default, value 0. The DefaultValue attribute on BorderStyle uses the same
    ''' text.
    ''' </summary>
    Protected _BorderStyle As BorderStyleEnum = [Enum].Parse(GetType(BorderStyleEnum), TEMPLATE_FIELD_DEFAULT_BORDER_STYLE)
    ''' <summary>
    ''' Likewise "TextBox" parses to FieldType.TextBox, value 0. Renaming either enum member without
    ''' changing its constant makes Enum.Parse throw during construction.
    ''' </summary>
    Protected _Type As FieldType = [Enum].Parse(GetType(FieldType), TEMPLATE_FIELD_DEFAULT_TYPE)
    Protected _DefaultValue As String = TEMPLATE_FIELD_DEFAULT_DEFAULT_VALUE
    Protected _Protected As Boolean = TEMPLATE_FIELD_DEFAULT_PROTECTED
    Protected _List As String = TEMPLATE_FIELD_DEFAULT_LIST
    Protected _Multiline As Boolean = TEMPLATE_FIELD_DEFAULT_MULTILINE

    ' Methods
    Public Function Clone() As Object Implements ICloneable.Clone

        ' The new instance has no PropertyChanged handlers, so listeners on the original are not
        ' told about changes to the copy.
        Dim field As New TemplateField()

        field._Name = _Name
        field._ImportExpression = _ImportExpression
        ' The caption is copied with every language, so the clone and the original do not share it.
        field._Caption = _Caption.Clone()
        field._BorderStyle = _BorderStyle
        field._Type = _Type
        field._DefaultValue = _DefaultValue
        field._Protected = _Protected
        field._List = _List
        field._Multiline = _Multiline

        Return field

    End Function

    ' Properties - Design
    <CategoryAttribute("Design"), DescriptionAttribute(PropertyDescriptionContants.TEMPLATE_FIELD_NAME), DefaultValue(TEMPLATE_FIELD_DEFAULT_NAME), ParenthesizePropertyName(True)> Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            ' Both Nothing and "" fail here. The throw comes before the event and keeps the
            ' previous name.
            If Value = "" Then
                Throw New InvalidPropertyValueException(Localization.GetString("Message.0004"))
            Else
                _Name = Value
            End If
            RaiseEvent PropertyChanged()
        End Set
    End Property

    ' Properties - Behavior
    <Category("Behavior"), DescriptionAttribute(PropertyDescriptionContants.TEMPLATE_FIELD_IMPORT_EXPRESSION), DefaultValue(TEMPLATE_FIELD_DEFAULT_IMPORT_EXPRESSION)> Public Property ImportExpression As String
        Get
            Return _ImportExpression
        End Get
        Set(ByVal Value As String)
            _ImportExpression = Value
            RaiseEvent PropertyChanged()
        End Set
    End Property
    ' Properties - Appearance
    <CategoryAttribute("Appearance"), RefreshProperties(RefreshProperties.All), DescriptionAttribute(PropertyDescriptionContants.TEMPLATE_FIELD_CAPTION), DefaultValue(TEMPLATE_FIELD_DEFAULT_CAPTION)> Public Property Caption As String
        Get
            Return _Caption.Value
        End Get
        Set(ByVal Value As String)
            ' The caption object is edited in place, and a clone made earlier is unaffected only
            ' because Clone duplicated that object.
            _Caption.Value = Value
            RaiseEvent PropertyChanged()
        End Set
    End Property
    <Browsable(False)> Public Property CaptionLocalizedString As LocalizedString
        Get
            Return _Caption
        End Get
        Set(ByVal Value As LocalizedString)
            ' Replacing the whole caption object raises no PropertyChanged, and the reader uses
            ' this to load all translations at once.
            _Caption = Value
        End Set
    End Property
    <Category("Appearance"), RefreshProperties(RefreshProperties.All), Description(PropertyDescriptionContants.TEMPLATE_FIELD_BORDER_STYLE), DefaultValue(GetType(BorderStyleEnum), TEMPLATE_FIELD_DEFAULT_BORDER_STYLE)> Public Property BorderStyle() As BorderStyleEnum
        Get
            Return _BorderStyle
        End Get
        Set(ByVal Value As BorderStyleEnum)
            _BorderStyle = Value
            RaiseEvent PropertyChanged()
        End Set
    End Property
    <Category("Behavior"), RefreshProperties(RefreshProperties.All), Description(PropertyDescriptionContants.TEMPLATE_FIELD_TYPE), DefaultValue(GetType(FieldType), TEMPLATE_FIELD_DEFAULT_TYPE)> Public Property Type() As FieldType
        Get
            Return _Type
        End Get
        Set(ByVal Value As FieldType)
            _Type = Value
            RaiseEvent PropertyChanged()
        End Set
    End Property
    <Category("Behavior"), Description(PropertyDescriptionContants.TEMPLATE_FIELD_DEFAULT_VALUE), DefaultValue(TEMPLATE_FIELD_DEFAULT_DEFAULT_VALUE)> Public Property [DefaultValue]() As String
        Get
            Return _DefaultValue
        End Get
        Set(ByVal Value As String)
            _DefaultValue = Value
            RaiseEvent PropertyChanged()
        End Set
    End Property
    ''' <summary>
    ''' The brackets are needed because Protected is a Visual Basic keyword. The flag only records
    ''' masking and does not change the stored default value.
    ''' </summary>
    <Category("Behavior"), Description(PropertyDescriptionContants.TEMPLATE_FIELD_PROTECTED), DefaultValue(TEMPLATE_FIELD_DEFAULT_PROTECTED)> Public Property [Protected]() As Boolean
        Get
            Return _Protected
        End Get
        Set(ByVal Value As Boolean)
            _Protected = Value
            RaiseEvent PropertyChanged()
        End Set
    End Property
    <Category("Behavior"), RefreshProperties(RefreshProperties.All), Description(PropertyDescriptionContants.TEMPLATE_FIELD_LIST), DefaultValue(TEMPLATE_FIELD_DEFAULT_LIST)> Public Property List() As String
        Get
            Return _List
        End Get
        Set(ByVal Value As String)
            _List = Value
            RaiseEvent PropertyChanged()
        End Set
    End Property
    ''' <summary>
    ''' RefreshProperties.All makes the grid re-read every property after this one changes, so the
    ''' Type change forced below shows at once.
    ''' </summary>
    <Category("Behavior"), RefreshProperties(RefreshProperties.All), Description(PropertyDescriptionContants.TEMPLATE_FIELD_MULTILINE), DefaultValue(TEMPLATE_FIELD_DEFAULT_MULTILINE)> Public Property Multiline() As Boolean
        Get
            Return _Multiline
        End Get
        Set(ByVal Value As Boolean)
            _Multiline = Value
            If Value Then
                ' Setting True overwrites a ComboBox or Link type, while setting False leaves Type
                ' unchanged, so the earlier type is not restored. Code that assigns Type after
                ' Multiline can undo this, so the order of assignments matters.
                _Type = FieldType.TextBox
            End If
            RaiseEvent PropertyChanged()
        End Set
    End Property

    ' Events
    Public Event PropertyChanged()

    ' Constructors
    Public Sub New()
        MyBase.New()
    End Sub

    ' Enumerations - FieldBorderStyleEnum
    Public Enum BorderStyleEnum
        ''' <summary>
        ''' These numbers are written as Int32 by the writer and cast back by the reader, so
        ''' changing them alters how existing files load.
        ''' </summary>
        [Default] = 0
        Underline = 1
        Box = 2
        None = 3
    End Enum

    ' Enumerations - FieldTypeEnum
    Public Enum FieldType
        ''' <summary>
        ''' Field types are also stored as plain numbers. A stored value outside 0 to 2 still casts
        ''' without error.
        ''' </summary>
        TextBox = 0
        ComboBox = 1
        Link = 2
    End Enum

End Class
