Imports ralriBex.Form1


Partial Public Class Form1
    Inherits System.Windows.Forms.Form
End Class
