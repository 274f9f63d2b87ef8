Partial Class Form_Setting
    Inherits System.Windows.Forms.Form

End Class
