Option Strict On

Option Explicit On

Namespace __ASP
'''<summary>
'''FastObjectFactory class. Provides methods to create instances of
'''app_theme_padrao component types without using reflection.
'''</summary>
Friend Class FastObjectFactory_app_theme_padrao
    
    Private Sub New()
        MyBase.New
    End Sub
    
    Public Shared Function Create_ASP_Padrao() As Object
        Return New ASP.Padrao()
    End Function
End Class
End Namespace
