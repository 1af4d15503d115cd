''' <summary>
''' Empty placeholder that loadForm shows while another form is built.
''' </summary>
Public Class frmTemp1

End Class
