' Stand-in for the vendor's CR_MODULE_C module: the return codes and edit modes the data classes use.
Public Module CR_MODULE_C

    Public Enum eRetorno
        Normal = 0
        SemMais = 1
        Erro = 2
    End Enum

    Public Enum eModo
        Alteracao = 0
        Inclusao = 1
    End Enum

End Module
