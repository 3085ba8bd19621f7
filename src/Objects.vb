''' <summary>
''' Holds two shared FormSecond references, each Nothing until some code assigns it.
''' </summary>
Friend Module Objects
    Friend FrFormSecond As FormSecond
    Friend FrFirstFormSecond As FormSecond
End Module
