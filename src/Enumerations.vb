''' <summary>
''' Codes de type partagés par les modules de profil, d'import et de dessin.
''' </summary>
Public Enum Cmd_PrimitiveGraphique
    cmdLINE = 1
    'cercle complet ou arc retypé par RenvoieCercle : seul type que PochesCirculaires usine
    cmdARC = 2
    'arc de profil (code 3 de tableaudessin)
    cmdCERCLE = 3
End Enum

Public Module OutilVariable
    Public Const LIGNE As Short = 1
    Public Const CERCLE As Short = 2
    Public Const ARC As Short = 3
End Module

Public Enum InstanceFormDxf
    DxfImage = 0
End Enum

Public Enum TypeCommand
    'les quatre éléments du trou oblong sont des arcs
    Oblong = 3
End Enum

Public Enum ConvertBloc
    LIGNE = 1
    CERCLE = 2
    ARC = 3
    SPLINE = 4
    POLYLIGNE = 5
    TEXTE = 6
End Enum
