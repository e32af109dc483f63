''' <summary>
''' Holds no code of its own beyond the form class.
''' </summary>
Public Class frm_wait

End Class
