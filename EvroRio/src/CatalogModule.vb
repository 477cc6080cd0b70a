Namespace EvroRio
''' <summary>
''' Catalogue codes shared by the NGC 2021 filter: the Status values of an NGC/IC object.
''' </summary>
Public Module CatalogModule
    Public Enum NGC2021_Types
        Galaxy = 1
        Neb = 2
        Pneb = 3
        oCluster = 4
        gCluster = 5
        Neb2 = 6
        Dark = 7
        G2Star = 8
        Star = 9
        NonExistent = 10
    End Enum
End Module
End Namespace
