''' <summary>
''' Values shared by the whole program.
''' </summary>
Module Variaveis
    Public mySession As cl_sessao
End Module
