''' <summary>
''' 课表发布 (publishing to a web site): its menu is hidden, so the form stays bare.
''' </summary>
Public Class frm_send

End Class
