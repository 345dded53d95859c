' Describes one page of a template: a required name and a title kept with its translations. The
' browsable setters raise PropertyChanged, while assigning TitleLocalizedString swaps the title
' object silently. Clone copies the name and duplicates the title object, so the two pages can
' then be edited separately.
Imports System
Imports System.ComponentModel
Imports System.Windows.Forms

''' <summary>
''' This class contains template page properties
''' </summary>
Public Class TemplatePage
    Implements ICloneable

    ' Constants
    Protected Const TEMPLATE_PAGE_DEFAULT_NAME As String = "MyPage"
    Protected Const TEMPLATE_PAGE_DEFAULT_TITLE As String = "My Page"

    ' Variables
    Protected _Name As String = TEMPLATE_PAGE_DEFAULT_NAME
    Protected _Title As LocalizedString = New LocalizedString(TEMPLATE_PAGE_DEFAULT_TITLE)

    ' Methods
    Public Function Clone() As Object Implements ICloneable.Clone
        ' The copy starts without PropertyChanged handlers, so listeners attached to this page are
        ' not told about changes to the copy.
        Dim page As New TemplatePage()

        page._Name = _Name
        ' The title is copied with every language, so the clone and the original do not share it.
        page._Title = _Title.Clone()

        Return page
    End Function

    ' Properties
    <Category("Design"), Description(PropertyDescriptionContants.TEMPLATE_PAGE_NAME), DefaultValue(TEMPLATE_PAGE_DEFAULT_NAME), ParenthesizePropertyName(True)> Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            ' Both Nothing and "" are rejected. The throw comes before the event and keeps the
            ' previous name.
            If Value = "" Then
                Throw New InvalidPropertyValueException(Localization.GetString("Message.0005"))
            Else
                _Name = Value
            End If
            RaiseEvent PropertyChanged()
        End Set
    End Property
    <Category("Appearance"), Description(PropertyDescriptionContants.TEMPLATE_PAGE_TITLE), DefaultValue(TEMPLATE_PAGE_DEFAULT_TITLE)> Public Property Title As String
        Get
            Return _Title.Value
        End Get
        Set(ByVal Value As String)
            ' The title object is edited in place, so any code holding TitleLocalizedString sees
            ' the new value.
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

    ' Events
    Public Event PropertyChanged()

End Class
