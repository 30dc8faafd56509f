''' <summary>
''' Edition levels compared with gnEdition. Business is the first edition with no schedule limit
''' (nMax = 0 from Platinum up in _GetEdition).
''' </summary>
Public Enum Editions As Integer
    Business = gEdition.PLATINUM
End Enum
