Option Strict On
Option Explicit On


Partial Public Class Paginas_Menu

End Class
