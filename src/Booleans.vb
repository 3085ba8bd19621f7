''' <summary>
''' Holds one Friend Boolean flag shared project-wide, False until code sets it.
''' </summary>
Friend Module Booleans
    Friend FrboolIsDutchAD As Boolean
End Module
