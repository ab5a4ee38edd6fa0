Partial Public Class XXXXX
    Inherits System.Web.UI.Page

End Class
