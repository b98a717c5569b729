' Stands in for the commercial Telerik.Web.UI library: a submit button that raises Click on postback.

Public Class RadButton
    Inherits Button

    Public Property Skin As String
End Class
