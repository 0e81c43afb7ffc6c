Partial Class frm2StringSet
    Inherits System.Windows.Forms.Form

End Class
