' Holds the template-level settings shown in a property grid: name, title with its translations,
' default card name and icon. Each browsable setter raises PropertyChanged after storing its
' value, while TitleLocalizedString replaces the title object without raising it.
' ShouldSerializeIcon and ResetIcon follow the ComponentModel naming pattern the grid uses to mark
' a changed icon and to reset it.
Imports System
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms

''' <summary>
''' This class contains template properties
''' </summary>
Public Class Template

    ' Constants
    Protected Const TEMPLATE_DEFAULT_NAME As String = "MyTemplate"
    Protected Const TEMPLATE_DEFAULT_TITLE As String = "My Template"
    Protected Const TEMPLATE_DEFAULT_DEFAULT_CARD_NAME As String = "New Card"

    ' Properties
    <CategoryAttribute("Design"), DescriptionAttribute(PropertyDescriptionContants.TEMPLATE_NAME), ParenthesizePropertyName(True), DefaultValue(TEMPLATE_DEFAULT_NAME)> Public Property Name As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, Nothing compares equal to "", so both are rejected. The throw skips
            ' the event and keeps the old name.
            If Value = "" Then
                Throw New InvalidPropertyValueException(Localization.GetString("Message.0006"))
            Else
                _Name = Value
            End If
            RaiseEvent PropertyChanged()
        End Set
    End Property
    <CategoryAttribute("Appearance"), DescriptionAttribute(PropertyDescriptionContants.TEMPLATE_TITLE), DefaultValueAttribute(TEMPLATE_DEFAULT_TITLE)> Public Property Title As String
        Get
            Return _Title.Value
        End Get
        Set(ByVal Value As String)
            ' The setter writes through to the existing LocalizedString object instead of
            ' replacing it, so anyone holding TitleLocalizedString sees the change.
            _Title.Value = Value
            RaiseEvent PropertyChanged()
        End Set
    End Property
    <Browsable(False)> Public Property TitleLocalizedString As LocalizedString
        Get
            Return _Title
        End Get
        Set(ByVal Value As LocalizedString)
            _Title = Value
        End Set
    End Property
    <CategoryAttribute("Behavior"), DescriptionAttribute(PropertyDescriptionContants.TEMPLATE_DEFAULT_CARD_NAME), DefaultValueAttribute(TEMPLATE_DEFAULT_DEFAULT_CARD_NAME)> Public Property DefaultCardName As String
        Get
            Return _DefaultCardName
        End Get
        Set(ByVal Value As String)
            _DefaultCardName = Value
            RaiseEvent PropertyChanged()
        End Set
    End Property
    <CategoryAttribute("Appearance"), DescriptionAttribute(PropertyDescriptionContants.TEMPLATE_ICON)> Public Property Icon() As Icon
        Get
            Return _Icon
        End Get
        Set(ByVal Value As Icon)
            _Icon = Value
            RaiseEvent PropertyChanged()
        End Set
    End Property
    Protected Function ShouldSerializeIcon() As Boolean
        ' The check compares references, so only the cached default icon counts as unchanged. An
        ' icon loaded from a file counts as modified even when its image is identical.
        Return _Icon IsNot ResourceManager.GetIcon("Card.ico")
    End Function
    Protected Sub ResetIcon()
        _Icon = ResourceManager.GetIcon("Card.ico")
    End Sub

    ' Events
    Public Event PropertyChanged()

    ' Variables
    Protected _Name As String = TEMPLATE_DEFAULT_NAME
    Protected _Title As LocalizedString = New LocalizedString(TEMPLATE_DEFAULT_TITLE)
    Protected _DefaultCardName As String = TEMPLATE_DEFAULT_DEFAULT_CARD_NAME
    Protected _Icon As Icon = Nothing

    ' Constructors
    Public Sub New()
        ' The default icon is assigned here because a field initializer cannot depend on the
        ' cached resource lookup order. A file without an icon keeps this default.
        _Icon = ResourceManager.GetIcon("Card.ico")
    End Sub

End Class
