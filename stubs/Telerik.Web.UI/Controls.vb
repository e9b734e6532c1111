' Stand-in for Telerik's commercial Telerik.Web.UI library: the page's simpler controls, as plain
' System.Web controls. There is no AJAX: every postback is an ordinary full postback.

Namespace Telerik.Web

    Public NotInheritable Class SkinRegistrar

        Private Sub New()
        End Sub

        Public Shared Function GetWebResourceUrl(ByVal page As Page, ByVal type As Type, ByVal resourceName As String) As String
            Return page.ClientScript.GetWebResourceUrl(type, resourceName)
        End Function

    End Class

End Namespace

Namespace Telerik.Web.UI

    ''' <summary>Stand-in: holds its timeout; the page's scripts are ordinary postbacks.</summary>
    Public Class RadScriptManager
        Inherits Control

        Public Property AsyncPostBackTimeout As Integer
    End Class

    ''' <summary>Stand-in: a filter builder that the page keeps invisible.</summary>
    Public Class RadFilter
        Inherits WebControl

        Public Property FilterContainerID As String = ""
    End Class

    ''' <summary>Stand-in: renders its children and its render delegate, as Control does.</summary>
    Public Class RadCodeBlock
        Inherits Control
    End Class

    ''' <summary>Stand-in: a div around its children; partial updates become full postbacks.</summary>
    Public Class RadAjaxPanel
        Inherits Panel
    End Class

    ''' <summary>Stand-in: keeps its settings and renders nothing.</summary>
    Public Class RadAjaxManager
        Inherits WebControl

        Public ReadOnly Property AjaxSettings As New AjaxSettingsCollection()

        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
        End Sub
    End Class

    Public Class AjaxSettingsCollection
        Inherits Collection(Of AjaxSetting)
    End Class

    Public Class AjaxSetting
        Public Property AjaxControlID As String = ""
        Public ReadOnly Property UpdatedControls As New AjaxUpdatedControlsCollection()
    End Class

    Public Class AjaxUpdatedControlsCollection
        Inherits Collection(Of AjaxUpdatedControl)
    End Class

    Public Class AjaxUpdatedControl
        Public Property ControlID As String = ""
    End Class

    Public Enum AnimationType
        None
        OutQuint
    End Enum

    Public Class AnimationSettings
        Public Property Type As AnimationType
        Public Property Duration As Integer
    End Class

End Namespace
