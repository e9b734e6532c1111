''' <summary>
''' Page class; its controls are declared in the designer partial.
''' </summary>
Public Class hosts_addhoststofolder
    Inherits System.Web.UI.Page

End Class
